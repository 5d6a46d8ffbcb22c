/*
 * Drives the WPF basket order entry window. It loads basket IDs from a SQLite network database and
 * from the user-basket dictionary in MasterSharedMemory, derives a basket value and quantity from
 * live index values, and turns the chosen basket into per-scrip orders. The addbtn command first
 * asks for last traded or close prices; addbtnClick then builds ScripsList rows, validates them,
 * spreads the basket value over the rows by weight into market-lot quantities and sends the first
 * order. Each basket response raised by OrderProcessor moves the shared orderId cursor forward and
 * sends the next row until every row has been answered; the run then writes slice details and
 * reloads the enquiry combos. The enquiry side reads slice dictionaries into OrderCollection, and
 * Resubmit sends the killed quantities of those rows back through the same send path.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using Finisar.SQLite;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;


namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// View model for one basket window, reached through GetInstance. Besides the bindable
    /// properties it keeps the submission cursor (orderId and ScripsList) and several static
    /// counters and flags that the response handler and the send methods share. The Add and
    /// Resubmit buttons are turned off through EnableaddBtn while a run is in progress, and turned
    /// back on when the run ends or stops.
    /// </summary>
    public class BasketOrderEntryVM : BaseViewModel
    {
        #region Singleton
        /// <summary>
        /// Cached instance behind GetInstance. The field is public and writable and the constructor
        /// is public too, so only calls that go through GetInstance are certain to share one
        /// object.
        /// </summary>
        public static BasketOrderEntryVM _getInstance;
        public static BasketOrderEntryVM GetInstance
        {
            get
            {
                // Creates the instance on first read. The constructor reads
                // Application.Current.Windows and window controls, which WPF allows only on the UI
                // thread, so this first read has to happen on that thread.
                return _getInstance = _getInstance ?? new BasketOrderEntryVM();
            }
        }
        #endregion
        #region Variables
        /// <summary>
        /// The open BasketOrderEntry window found in Application.Current.Windows, or null when none
        /// is open. Most methods check it before use. Several fetch it again because the window may
        /// be shown after this object is built.
        /// </summary>
        public BasketOrderEntry oBasketOrderEntry;
        /// <summary>
        /// When true, ResetValues keeps the short client, CP code and client type after a submit or
        /// a clear instead of blanking them.
        /// </summary>
        public bool shrtclientRetain
        {
            get
            {
                return _shrtclientRetain;
            }
            set
            {
                _shrtclientRetain = value;
                this.NotifyPropertyChanged("shrtclientRetain");
            }
        }

        /// <summary>
        /// Grid and buy/sell colours bound by the view.
        /// ObjAllOrderColorVariable_objAllOrderColorVariable reloads all three whenever
        /// AllOrderColorVariable raises its change event.
        /// </summary>
        public Brush DataGridBgColor
        {
            get
            {
                return _dataGridBgColor;
            }
            set
            {
                _dataGridBgColor = value;
                this.NotifyPropertyChanged("DataGridBgColor");
            }
        }

        public Brush BuyForegroundColor
        {
            get
            {
                return _buyForegroundColor;
            }
            set
            {
                _buyForegroundColor = value;
                this.NotifyPropertyChanged("BuyForegroundColor");
            }
        }

        public Brush SellForegroundColor
        {
            get
            {
                return _sellForegroundColor;
            }
            set
            {
                _sellForegroundColor = value;
                this.NotifyPropertyChanged("SellForegroundColor");
            }
        }
        /// <summary>
        /// Set to true on every basket order response and back to false once the last row of a run
        /// has been answered.
        /// </summary>
        public static bool isSingleBasketOrderSubmitted = false;

        /// <summary>
        /// Index into ScripsList of the row being sent. SubmitForValidation resets it to 0. The
        /// response handler and a skipped row each advance it by one, and SendBasketOrder does
        /// nothing once it reaches ScripsList.Count.
        /// </summary>
        public int orderId = 0;
        /// <summary>
        /// Responses counted during the current run. addbtnClick and resubmitClick reset it, and
        /// DisplaySubmittedCount shows it.
        /// </summary>
        public static int submittedOrdersCount = 0;
        /// <summary>
        /// Takes the value of orderId when a run completes and is reset to 0 at the start of the
        /// next Add or Resubmit.
        /// </summary>
        public int lastSubmittedOrderId = 0;
        /// <summary>
        /// Shown next to the submitted count by DisplaySubmittedCount and reset at the start of
        /// each Add or Resubmit run.
        /// </summary>
        public static int rejectedOrdersCount = 0;

        /// <summary>
        /// Replaced by a new AddOrder-backed processor for every order sent.
        /// </summary>
        public OrderRequestProcessor oOrderRequestProcessor = null;

        /// <summary>
        /// Window captured in a static the first time the constructor runs.
        /// BasketEnquirySelectedItem reads the grid's selected index through it.
        /// </summary>
        private static View.BasketOrderEntry BasketWindow;

        private Brush _dataGridBgColor = AllOrderColorVariable.GetInstance.AllOrderBackGround;
        private Brush _buyForegroundColor = AllOrderColorVariable.GetInstance.AllOrderBuyOrder;
        private Brush _sellForegroundColor = AllOrderColorVariable.GetInstance.AllOrderSellOrder;
        private string _txtCpCode = string.Empty;
        private bool _isCPCodeReadOnly = true;
        private bool _shrtclientRetain;
        private bool _isResubmitEnable;
        private string _windowColour;
        private bool _isAddEnabled;
        private string _selectedBskOrdID;
        private string _selectedBskOrdType;
        private string _shortClientSelected;
        private bool _isBuyChecked;
        /// <summary>
        /// One-shot flags. _isBskQtyToUpgrade lets the BsktValue setter recompute BsktQty, and
        /// _isBskVauleToUpgrade lets the BsktQty setter recompute BsktValue. Each setter clears its
        /// own flag after use, which stops the two setters from recomputing each other in a loop.
        /// </summary>
        private bool _isBskVauleToUpgrade = false;
        private bool _isBskQtyToUpgrade = true;
        private bool _isSellChecked;
        private string _bsktValue = string.Empty;
        /// <summary>
        /// Basket quantity kept as text, starting at one basket.
        /// </summary>
        private string _bsktQty = "1";
        /// <summary>
        /// Basket value as a decimal. OnSelectionChangeBasket sets it from the index before copying
        /// it into the double fields.
        /// </summary>
        private decimal _twoDigBsktValue;
        /// <summary>
        /// Value of one basket unit. OnChangeOfBsktVal divides by it and OnChangeOfBsktQty
        /// multiplies by it.
        /// </summary>
        private double _bsktValueOfOneQty;
        /// <summary>
        /// Unit value used by the BsktValue and BsktQty setters. When the quantity is to be
        /// derived, it has to be set before BsktValue, because that setter divides by it.
        /// </summary>
        private double _prevBsktValue;
        private string _bsktProkt;
        private string _clientTypeSelected;
        private string _gridLinesVisibility = "None";
        /// <summary>
        /// Client types offered in the combo, filled by InitializeClients with CLIENT first.
        /// </summary>
        private List<string> _clientypeLst = new List<string>();
        /// <summary>
        /// Rows of the basket enquiry grid. LoadOrders fills it and resubmitClick reads it.
        /// </summary>
        private ObservableCollection<BasketOEModel> _orderCollection = new ObservableCollection<BasketOEModel>();
        private BasketOEModel _basketEnquirySelectedItem;
        private ObservableCollection<BasketOEModel> _backupOrderCollection = new ObservableCollection<BasketOEModel>();
        /// <summary>
        /// Rows being submitted in the current run. SendBasketOrder indexes it with orderId.
        /// </summary>
        private ObservableCollection<BasketOEModel> _scripsList;
        /// <summary>
        /// Basket types (slice reference IDs) for the enquiry combo. Index 0 holds the
        /// Constants.SelectedOption placeholder added by Initializebasket, and real types are
        /// appended after it.
        /// </summary>
        private ObservableCollection<string> _basketOrdTypeLst = new ObservableCollection<string>();
        /// <summary>
        /// Order numbers for the chosen basket type, with the placeholder first. LoadBskOrdIDCombo
        /// rebuilds it.
        /// </summary>
        private ObservableCollection<string> _basketOrdIDLst = new ObservableCollection<string>();
        /// <summary>
        /// Basket IDs that can be submitted, built by LoadCombo.
        /// </summary>
        private ObservableCollection<string> _basketIdCombo = new ObservableCollection<string>();
        private string _basketIdSelectedItem = string.Empty;
        /// <summary>
        /// Guards between ClientTypeChanged and ClientTypeChanging. Each method clears the flag the
        /// other one checks for as long as it runs. A client type set from the short client
        /// therefore does not push a new short client back, and the reverse holds too.
        /// </summary>
        public bool isShrtclientToUpgrade = true;
        public bool isClientTyprToUpgrade = true;
        private string _viewReply;
        /// <summary>
        /// Shared ref parameters for the Common.Validations calls. Validate_Message is emptied
        /// before each call, and a non-empty result means the check failed.
        /// </summary>
        public string Message_Category = Constants.strEmpty;
        public string Validate_Message = Constants.strEmpty;
        public int SliceType = 0;
        /// <summary>
        /// Remembers the order number shown before a resubmit, so LoadBskOrdIDCombo can select it
        /// again once the run finishes.
        /// </summary>
        public string lastBasketIDSelected = string.Empty;
        public bool lastOrderIsResubmitted = false;

        /// <summary>
        /// Slice ID that LoadOrders resolves from the chosen order number.
        /// </summary>
        public int fetchID = 0;
        /// <summary>
        /// Set to true just before a run sends orders, so the trader-entitlement light warning is
        /// asked at most once per run. It is cleared after the first warning is accepted and again
        /// when the run ends.
        /// </summary>
        public bool DisplayMessageBoxForTEClientValidation = false;
        /// <summary>
        /// Lets addbtnClick run the CP code check for the first scrip only and reuse its outcome
        /// for every later scrip.
        /// </summary>
        public bool IsCPCodeValidationDone = false;
        /// <summary>
        /// Last answer to the light-warning prompt. A No stops the current send and is turned back
        /// into Yes, so the next run asks again.
        /// </summary>
        public MessageBoxResult lastStoredResult = MessageBoxResult.Yes;
        /// <summary>
        /// Grid row index recorded when an enquiry row is selected.
        /// </summary>
        public int dgIndex = 0;
        #endregion

        #region Constructor
        /// <summary>
        /// The order of calls matters. IsBuyChecked is set before BuySellWindow so the window
        /// starts green. InitializeClients selects CLIENT with the short-client guard off.
        /// LoadCombo selects the first basket ID, which sets the basket value through
        /// OnSelectionChangeBasket before OnChangeOfBsktVal derives the quantity. Initializebasket
        /// must add the placeholders before InitializeUserBasket appends real basket types after
        /// them.
        /// </summary>
        public BasketOrderEntryVM()
        {
            //Initialization
            IsBuyChecked = true;
            IsAddEnabled = true;
            IsResubmitEnable = true;
            // Uses the configured market protection when UtilityOrderDetails has one, and the
            // default percentage otherwise. Both go through the same resource template, and
            // ResetValues repeats this step.
            BsktProkt = UtilityOrderDetails.GETInstance.MktProtection == null ? string.Format(ResourceHelper.ObjHelper.strMktProtect, ArrayConstants.strMktPercentage) : string.Format(ResourceHelper.ObjHelper.strMktProtect, UtilityOrderDetails.GETInstance.MktProtection);
            this.InitializeClients();
            this.LoadCombo();
            this.OnChangeOfBsktVal();
            this.Initializebasket();
            this.InitializeUserBasket();
            // Static event. The handler stays attached as long as the process runs and reacts only
            // to BasketOrder responses.
            OrderProcessor.OnOrderResponseReceived += OrderProcessor_OnOrderResponseReceived;
            // May be null if the window is not registered yet; later methods fetch it again.
            oBasketOrderEntry = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();

            BuySellWindow(null);
            AllOrderColorVariable.AllOrderInstance += ObjAllOrderColorVariable_objAllOrderColorVariable;
            ObjAllOrderColorVariable_objAllOrderColorVariable();
            // A BasketOrderEntry window has to be open when the first instance is built, because
            // its grid and its Submit and Resubmit buttons are passed straight to
            // SubscribeDatagridKeyEvents.
            if (BasketWindow == null)
                BasketWindow = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
            CommonFunctions.SubscribeDatagridKeyEvents(BasketWindow.OECGridViewEnquiry, BasketWindow.btnSubmit, BasketWindow.btnResubmit, null, null, null);
        }
        /// <summary>
        /// Called by the clientTypeSelected setter after ClientTypeChanging. For any type other
        /// than OWN, the CP code becomes editable and is cleared only if it still holds the text
        /// OWN. For OWN, it is cleared and locked. clientTypeSelected is trimmed directly here, so
        /// it needs a value; InitializeClients gives it one first in the constructor.
        /// </summary>
        private void UpdateCPCodeState()
        {
            if (clientTypeSelected.Trim().ToUpper() != Common.Enumerations.Order.ClientTypes.OWN.ToString())
            {
                if (txtCpCode == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                    txtCpCode = string.Empty;

                IsCPCodeReadOnly = false;
            }
            else
            {
                txtCpCode = string.Empty;
                IsCPCodeReadOnly = true;
            }
        }

        /// <summary>
        /// Backs the TabChange command.
        /// </summary>
        private void ChkBox_Click(object sender)
        {
            Button chk = sender as Button;
            BasketOrderEntry SubentrForNextFocus = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
            TraversalRequest focusNext = new TraversalRequest(FocusNavigationDirection.Next);
            focusNext.Wrapped = true;
            if (SubentrForNextFocus != null)
            {
                // Only a button named chkHigh does anything here. Focus moves on from the basket
                // value box to the next control, wrapping to the first control at the end.
                if (chk.Name == "chkHigh")
                    SubentrForNextFocus._txtBsktVal.MoveFocus(focusNext);
            }
        }

        /// <summary>
        /// Copies the current colour set from AllOrderColorVariable into the three bound brush
        /// properties.
        /// </summary>
        private void ObjAllOrderColorVariable_objAllOrderColorVariable()
        {
            DataGridBgColor = AllOrderColorVariable.GetInstance.AllOrderBackGround;
            BuyForegroundColor = AllOrderColorVariable.GetInstance.AllOrderBuyOrder;
            SellForegroundColor = AllOrderColorVariable.GetInstance.AllOrderSellOrder;
        }

        #endregion

        #region Properties
        public string txtCpCode
        {
            get { return _txtCpCode; }
            set { _txtCpCode = value; NotifyPropertyChanged("txtCpCode"); }
        }
        public bool IsCPCodeReadOnly
        {
            get { return _isCPCodeReadOnly; }
            set { _isCPCodeReadOnly = value; NotifyPropertyChanged("IsCPCodeReadOnly"); }
        }
        public bool IsResubmitEnable
        {
            get { return _isResubmitEnable; }
            set { _isResubmitEnable = value; NotifyPropertyChanged("IsResubmitEnable"); }
        }
        public string WindowColour
        {
            get { return _windowColour; }
            set { _windowColour = value; NotifyPropertyChanged("WindowColour"); }
        }
        public bool IsAddEnabled
        {
            get { return _isAddEnabled; }
            set { _isAddEnabled = value; NotifyPropertyChanged("IsAddEnabled"); }
        }
        /// <summary>
        /// A real order number loads its rows through LoadOrders. The placeholder, null or an empty
        /// string clears the grid and the status line.
        /// </summary>
        public string SelectedBskOrdID
        {
            get { return _selectedBskOrdID; }
            set
            {
                _selectedBskOrdID = value;
                NotifyPropertyChanged("SelectedBskOrdID");
                if (_selectedBskOrdID != Constants.SelectedOption && !string.IsNullOrEmpty(_selectedBskOrdID))
                    LoadOrders(_selectedBskOrdID);
                else
                {
                    OrderCollection.Clear();
                    ViewReply = string.Empty;
                }
            }
        }
        /// <summary>
        /// A real type rebuilds the order-number list, which selects an order number and so loads
        /// the grid. The placeholder clears the grid and cuts the order-number list back to the
        /// placeholder alone; selecting that placeholder clears again. Null does not equal the
        /// placeholder, so it goes to LoadBskOrdIDCombo.
        /// </summary>
        public string SelectedBskOrdType
        {
            get { return _selectedBskOrdType; }
            set
            {
                _selectedBskOrdType = value;
                NotifyPropertyChanged("SelectedBskOrdType");
                if (_selectedBskOrdType != Constants.SelectedOption)
                    LoadBskOrdIDCombo(_selectedBskOrdType);
                else
                {
                    OrderCollection.Clear();
                    ViewReply = string.Empty;
                    if (BasketOrdIDLst != null && BasketOrdIDLst.Count > 0)
                    {
                        BasketOrdIDLst.Clear();
                        BasketOrdIDLst.Add(Constants.SelectedOption);
                        SelectedBskOrdID = BasketOrdIDLst[0];

                    }
                }
            }
        }
        public string shortClientSelected
        {
            get { return _shortClientSelected; }
            set { _shortClientSelected = value; NotifyPropertyChanged("shortClientSelected"); }
        }
        /// <summary>
        /// addbtnClick and the row builders test only IsSellChecked, so with neither side checked
        /// the basket is sent as Buy.
        /// </summary>
        public bool IsBuyChecked
        {
            get { return _isBuyChecked; }
            set { _isBuyChecked = value; NotifyPropertyChanged("IsBuyChecked"); }
        }
        public bool IsBskVauleToUpgrade
        {
            get { return _isBskVauleToUpgrade; }
            set { _isBskVauleToUpgrade = value; NotifyPropertyChanged("IsBskVauleToUpgrade"); }
        }

        public bool IsBskQtyToUpgrade
        {
            get { return _isBskQtyToUpgrade; }
            set { _isBskQtyToUpgrade = value; NotifyPropertyChanged("IsBskQtyToUpgrade"); }
        }
        public bool IsSellChecked
        {
            get { return _isSellChecked; }
            set { _isSellChecked = value; NotifyPropertyChanged("IsSellChecked"); }
        }
        public string BsktValue
        {
            get { return _bsktValue; }
            set
            {
                _bsktValue = value;
                if (IsBskQtyToUpgrade)
                {
                    if (!string.IsNullOrEmpty(BsktQty) && PrevBsktValue != 0)
                    {
                        if (Convert.ToDouble(BsktValue) > 0)
                        {
                            double qty = Convert.ToDouble(BsktValue) / PrevBsktValue;
                            BsktQty = qty.ToString(ArrayConstants.DecimalValue);
                        }
                    }
                    else
                    {
                        ViewReply = ConstantArrays.strValueValidationError;
                        return;
                    }
                }
                // Clearing the flag here means that only the first value set after a caller raises
                // it recomputes the quantity.
                IsBskQtyToUpgrade = false;
                NotifyPropertyChanged("BsktValue");
            }
        }
        /// <summary>
        /// Not bound to the view, so it sends no change notice.
        /// </summary>
        public decimal TwodigBsktValue
        {
            get { return _twoDigBsktValue; }
            set { _twoDigBsktValue = value; }
        }

        public double BsktValueOfOneQty
        {
            get { return _bsktValueOfOneQty; }
            set { _bsktValueOfOneQty = value; NotifyPropertyChanged("BsktValueOfOneQty"); }
        }
        public double PrevBsktValue
        {
            get { return _prevBsktValue; }
            set { _prevBsktValue = value; NotifyPropertyChanged("PrevBsktValue"); }
        }
        /// <summary>
        /// When IsBskVauleToUpgrade is set, the value is derived from the quantity. A PrevBsktValue
        /// of 10000 with a quantity of 3 gives 30000, formatted with ArrayConstants.DecimalValue. A
        /// quantity of zero or less leaves the value alone. The nested BsktValue set recomputes the
        /// quantity only if IsBskQtyToUpgrade is also set at that moment.
        /// </summary>
        public string BsktQty
        {
            get { return _bsktQty; }
            set
            {
                _bsktQty = value;
                if (IsBskVauleToUpgrade)
                {
                    if (!string.IsNullOrEmpty(BsktQty))
                    {
                        if (Convert.ToDecimal(BsktQty) > 0)
                        {
                            decimal val = Convert.ToDecimal(PrevBsktValue) * Convert.ToDecimal(BsktQty);
                            BsktValue = val.ToString(ArrayConstants.DecimalValue);
                        }
                    }
                }
                IsBskVauleToUpgrade = false;
                NotifyPropertyChanged("BsktQty");
            }
        }

        public string BsktProkt
        {
            get { return _bsktProkt; }
            set { _bsktProkt = value; NotifyPropertyChanged("BsktProkt"); }
        }
        /// <summary>
        /// ClientTypeChanging runs before UpdateCPCodeState, so the short client is adjusted before
        /// the CP code rules are applied.
        /// </summary>
        public string clientTypeSelected
        {
            get { return _clientTypeSelected; }
            set
            {
                _clientTypeSelected = value;
                NotifyPropertyChanged("clientTypeSelected");
                ClientTypeChanging();
                UpdateCPCodeState();
            }
        }

        public string GridLinesVisibility
        {
            get { return _gridLinesVisibility; }
            set { _gridLinesVisibility = value; NotifyPropertyChanged("GridLinesVisibility"); }
        }

        /// <summary>
        /// Records the grid's SelectedIndex into dgIndex only when both the item and the static
        /// window are non-null.
        /// </summary>
        public BasketOEModel BasketEnquirySelectedItem
        {
            get { return _basketEnquirySelectedItem; }
            set
            {
                _basketEnquirySelectedItem = value;
                if (BasketEnquirySelectedItem != null && BasketWindow != null)
                    dgIndex = BasketWindow.OECGridViewEnquiry.SelectedIndex;
                NotifyPropertyChanged("BasketEnquirySelectedItem");
            }
        }

        private RelayCommand _tabChange;
        public RelayCommand TabChange
        {
            get
            {
                // Each command is created on first read and then cached.
                return _tabChange ?? (_tabChange = new RelayCommand(ChkBox_Click));
            }
        }
        private RelayCommand _clearCommand = null;
        public RelayCommand ClearCommand
        {
            get
            {
                return _clearCommand ?? (_clearCommand = new RelayCommand(ClearValues));
            }
        }

        private RelayCommand _shortClientChange = null;
        public RelayCommand ShortClientChange
        {
            get
            {
                return _shortClientChange ?? (_shortClientChange = new RelayCommand(ClientTypeChange));
            }
        }
        private RelayCommand _buyWindow = null;
        public RelayCommand BuyWindow
        {
            get
            {
                return _buyWindow ?? (_buyWindow = new RelayCommand(BuySellWindow));
            }
        }

        private RelayCommand _dataGridDoubleClick = null;
        public RelayCommand DataGridDoubleClick
        {
            get
            {
                return _dataGridDoubleClick ?? (_dataGridDoubleClick = new RelayCommand(DataGridDoubleClickHandling));
            }
        }

        private RelayCommand _gridLines_visible = null;
        public RelayCommand GridLines_visible
        {
            get { return _gridLines_visible ?? (_gridLines_visible = new RelayCommand(GridLineVisible)); }
        }

        private RelayCommand _shortCut_Escpad = null;
        public RelayCommand ShortCut_Escape
        {
            get { return _shortCut_Escpad ?? (_shortCut_Escpad = new RelayCommand(ShortCut_EscapeUsingUserControl)); }
        }

        private RelayCommand _basketPofiling = null;
        public RelayCommand BasketPofiling
        {
            get { return _basketPofiling ?? (_basketPofiling = new RelayCommand(OpenProfilingWindow)); }
        }

        private RelayCommand _resubmit = null;
        public RelayCommand Resubmit
        {
            get { return _resubmit ?? (_resubmit = new RelayCommand(resubmitClick)); }
        }

        private RelayCommand _changeOfBsktVal = null;
        public RelayCommand ChangeOfBsktVal
        {
            get { return _changeOfBsktVal ?? (_changeOfBsktVal = new RelayCommand(OnChangeOfBsktVal)); }
        }

        private RelayCommand _changeOfBsktQty = null;
        public RelayCommand ChangeOfBsktQty
        {
            get { return _changeOfBsktQty ?? (_changeOfBsktQty = new RelayCommand(OnChangeOfBsktQty)); }
        }

        private RelayCommand _addbtnClick = null;
        public RelayCommand addbtn
        {
            // The Add button runs BasketMarketProtectionMsg, which only requests prices. The
            // orders are built by addbtnClick.
            get { return _addbtnClick ?? (_addbtnClick = new RelayCommand(BasketMarketProtectionMsg)); }
        }
        /// <summary>
        /// Status line shown to the user. Most methods report failures here rather than by
        /// throwing.
        /// </summary>
        public string ViewReply
        {
            get { return _viewReply; }
            set { _viewReply = value; NotifyPropertyChanged("ViewReply"); }
        }
        public List<string> ClientypeLst
        {
            get
            {
                return _clientypeLst;
            }
            set
            {
                _clientypeLst = value;
                this.NotifyPropertyChanged("ClientypeLst");
            }
        }
        public ObservableCollection<BasketOEModel> OrderCollection
        {
            get
            {
                return _orderCollection;
            }
            set
            {
                _orderCollection = value;
                this.NotifyPropertyChanged("OrderCollection");
            }
        }
        public ObservableCollection<BasketOEModel> BackupOrderCollection
        {
            get
            {
                return _orderCollection;
            }
            set
            {
                _orderCollection = value;
                this.NotifyPropertyChanged("BackupOrderCollection");
            }
        }

        public ObservableCollection<BasketOEModel> ScripsList
        {
            get
            {
                return _scripsList;
            }
            set
            {
                _scripsList = value;
                this.NotifyPropertyChanged("ScripsList");
            }
        }
        public ObservableCollection<string> BasketOrdTypeLst
        {
            get
            {
                return _basketOrdTypeLst;
            }
            set
            {
                _basketOrdTypeLst = value;
                this.NotifyPropertyChanged("BasketOrdTypeLst");
            }
        }
        public ObservableCollection<string> BasketOrdIDLst
        {
            get
            {
                return _basketOrdIDLst;
            }
            set
            {
                _basketOrdIDLst = value;
                this.NotifyPropertyChanged("BasketOrdIDLst");
            }
        }
        public ObservableCollection<string> BasketIdCombo
        {
            get
            {
                return _basketIdCombo;
            }
            set
            {
                _basketIdCombo = value;
                this.NotifyPropertyChanged("BasketIdCombo");
            }
        }
        /// <summary>
        /// A non-empty ID recomputes the basket value and quantity through OnSelectionChangeBasket,
        /// before the change notice goes out. Null or an empty string only sends the notice.
        /// ResetValues relies on this to set the same ID again and trigger the recompute.
        /// </summary>
        public string BasketIdSelectedItem
        {
            get { return _basketIdSelectedItem; }
            set
            {
                _basketIdSelectedItem = value;
                if (!string.IsNullOrEmpty(_basketIdSelectedItem))
                    OnSelectionChangeBasket();
                this.NotifyPropertyChanged("BasketIdSelectedItem");
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// Runs from the ShortClientChange command, and clears isClientTyprToUpgrade while it sets
        /// clientTypeSelected. A client found in ClientProfilingVM by short or complete ID maps as
        /// follows: Proprietary to OWN (and locks the client-type combo), Individual to CLIENT,
        /// Special to SPLCLI, Instutional to INST. Other profile types leave the type unchanged. An
        /// unknown client becomes OWN when its text equals Constants.Proprietary, and CLIENT
        /// otherwise.
        /// </summary>
        private void ClientTypeChanged()
        {
            isClientTyprToUpgrade = false;
            if (isShrtclientToUpgrade)
            {
                if(oBasketOrderEntry!=null)
                oBasketOrderEntry.ClientComboBox.IsEnabled = true;
                if (!string.IsNullOrEmpty(shortClientSelected))
                {
                    var profiling = ClientProfilingVM.GetInstance.ObjClientCollection;
                    if (profiling.Where(x => x.ShortClientId == shortClientSelected || x.CompleteClientId == shortClientSelected).Count() > 0)
                    {
                        var clientype = profiling.Where(x => x.ShortClientId == shortClientSelected || x.CompleteClientId == shortClientSelected).Select(x => x.ClientType).FirstOrDefault();
                        switch (clientype)
                        {
                            case Constants.Proprietary:
                                if(oBasketOrderEntry!=null)
                                oBasketOrderEntry.ClientComboBox.IsEnabled = false;
                                clientTypeSelected = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                break;
                            case Constants.Individual:
                                clientTypeSelected = Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
                                break;
                            case Constants.Special:
                                clientTypeSelected = Common.Enumerations.Order.ClientTypes.SPLCLI.ToString();
                                break;
                            case Constants.Instutional:
                                clientTypeSelected = Common.Enumerations.Order.ClientTypes.INST.ToString();
                                break;
                        }
                    }
                    else if (shortClientSelected == Constants.Proprietary)
                    {
                        if(oBasketOrderEntry!=null)
                            oBasketOrderEntry.ClientComboBox.IsEnabled = false;
                        clientTypeSelected = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                    }
                    else
                        clientTypeSelected = Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
                }

                // The CP code is set after the client type because the clientTypeSelected setter
                // runs UpdateCPCodeState, which may clear it. It takes the profile's CPCodeEquity,
                // and is emptied for an unknown or blank client.
                if (!string.IsNullOrEmpty(shortClientSelected))
                {
                    if (ClientProfilingVM.GetInstance.ObjClientCollection != null)
                    {
                        var profiling = ClientProfilingVM.GetInstance.ObjClientCollection;
                        if (profiling.Where(x => x.ShortClientId == shortClientSelected || x.CompleteClientId == shortClientSelected).Count() > 0)
                        {
                            txtCpCode = profiling.Where(x => x.ShortClientId == shortClientSelected || x.CompleteClientId == shortClientSelected).Select(x => x.CPCodeEquity).FirstOrDefault();
                        }
                        else
                            txtCpCode = string.Empty;
                    }
                }
                else
                    txtCpCode = string.Empty;
            }
            isClientTyprToUpgrade = true;
        }
        /// <summary>
        /// Runs from the clientTypeSelected setter and does nothing while isClientTyprToUpgrade is
        /// false, which is the case during InitializeClients and ClientTypeChanged. Choosing OWN
        /// locks the combo and writes OWN into the short client. Any other type clears the short
        /// client only if it equals Constants.Proprietary, so a proprietary code does not stay
        /// under another client type.
        /// </summary>
        private void ClientTypeChanging()
        {
            isShrtclientToUpgrade = false;
            if (isClientTyprToUpgrade)
            {
                if(oBasketOrderEntry!=null)
                oBasketOrderEntry.ClientComboBox.IsEnabled = true;
                if (clientTypeSelected == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    if(oBasketOrderEntry!=null)
                    oBasketOrderEntry.ClientComboBox.IsEnabled = false;
                   
                    shortClientSelected = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                }
                else
                {
                    if (shortClientSelected == Constants.Proprietary)
                        shortClientSelected = string.Empty;
                }
            }
            isShrtclientToUpgrade = true;
        }
        #endregion

        #region Methods
        /// <summary>
        /// These placeholders give both enquiry combos their index 0 entry, which the setters and
        /// ClearValues rely on.
        /// </summary>
        private void Initializebasket()
        {
            BasketOrdTypeLst.Add(Constants.SelectedOption);
            BasketOrdIDLst.Add(Constants.SelectedOption);
        }
        /// <summary>
        /// The guard is off, so selecting the first type, CLIENT, does not rewrite the short
        /// client. UpdateCPCodeState still runs and leaves the CP code editable.
        /// </summary>
        private void InitializeClients()
        {
            this.isClientTyprToUpgrade = false;
            ClientypeLst.Add(Common.Enumerations.Order.ClientTypes.CLIENT.ToString());
            ClientypeLst.Add(Common.Enumerations.Order.ClientTypes.INST.ToString());
            ClientypeLst.Add(Common.Enumerations.Order.ClientTypes.OWN.ToString());
            ClientypeLst.Add(Common.Enumerations.Order.ClientTypes.SPLCLI.ToString());
            this.clientTypeSelected = ClientypeLst[0];
            this.isClientTyprToUpgrade = true;
        }
        /// <summary>
        /// Code to Get Basketid
        /// </summary>
        private void LoadCombo()
        {
            // Opens the network database and keeps each distinct, trimmed, non-empty basket ID in
            // the order the query returns. It then appends every key of the user-basket dictionary
            // without the Contains check, so an ID present in both sources appears twice. A
            // failure while reading is logged, and the user baskets are still added. When the list
            // has entries the first one is selected, which recomputes the basket value.
            BasketIdCombo = new ObservableCollection<string>();
            var DAL = new DataAccessLayer();
            DAL.Connect(ConnectType.Network);
            try
            {
                DAL.OpenConnection(ConnectType.Network);
                // Rows whose RequestProcessStatus is SUSPENDED are left out; both sides are
                // trimmed and upper-cased before the comparison. Sorting by fldATMIAckTimeStamp
                // descending puts the most recently acknowledged basket first, so it becomes the
                // default selection.
                string Com = ResourceHelper.ObjHelper.strBasketOrder1 +
                    "where upper(trim(RequestProcessStatus))!=upper(trim('SUSPENDED'))" + ResourceHelper.ObjHelper.strBasketOrder2 +
                    " ORDER BY [fldATMIAckTimeStamp] DESC";

                SQLiteDataReader reader = DAL.ExecuteDataReader(ConnectType.Network, Com, CommandType.Text);
                while (reader.Read())
                {
                    if (reader[ResourceHelper.ObjHelper.strBasketIDText].ToString() != string.Empty)
                    {
                        if (!BasketIdCombo.Contains(reader[ResourceHelper.ObjHelper.strBasketIDText].ToString().Trim()))
                        {
                            BasketIdCombo.Add(reader[ResourceHelper.ObjHelper.strBasketIDText].ToString().Trim());
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            // User baskets always come after the database IDs in the combo.
            foreach (KeyValuePair<string, List<string>> aKeyValue in MasterSharedMemory.objUserBasketDict)
            {
                BasketIdCombo.Add(aKeyValue.Key);
            }
            if (BasketIdCombo.Count > 0)
                BasketIdSelectedItem = BasketIdCombo[0];
        }

        /// <summary>
        /// Clears isReqSendingContinue in MainWindowVM and picks the value of one basket unit. For
        /// a standard basket, the basket ID itself is matched against IndexID. For a user basket,
        /// the index name is the third '_' field of its first entry. When that index has a live
        /// value in BroadcastMaster, one unit is (value / 100) * 50, which is half the index value:
        /// 20000 gives 10000. Otherwise a resource default is used.
        /// </summary>
        private void OnSelectionChangeBasket()
        {
            ViewReply = string.Empty;
            MainWindowVM.isReqSendingContinue = false;
            if (!MasterSharedMemory.objUserBasketDict.ContainsKey(BasketIdSelectedItem))
            {
                var indexIdValue = MasterSharedMemory.objMasterDicSyb.Values.Where(standard => standard.IndexID == BasketIdSelectedItem).Select(it => it.IndexCode).FirstOrDefault();
                if (!(indexIdValue == -1))
                {
                    if (BroadcastMaster.BroadcastMasterMemory.objIndicesDict.Count > 0 && BroadcastMaster.BroadcastMasterMemory.objIndicesDict.ContainsKey(indexIdValue))
                    {
                        // PrevBsktValue and BsktValueOfOneQty are set and IsBskQtyToUpgrade is
                        // raised before BsktValue. The setter therefore divides by the new unit
                        // value, and the quantity becomes 1 whenever BsktQty is not empty.
                        decimal indexVal = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objIndicesDict[indexIdValue].IndexValue);
                        TwodigBsktValue = (indexVal / 100) * 50;
                        PrevBsktValue = (Double)TwodigBsktValue;
                        BsktValueOfOneQty = PrevBsktValue;
                        IsBskQtyToUpgrade = true;
                        BsktValue = TwodigBsktValue.ToString();
                    }
                    else
                    {
                        // Here the resource default is set before the flag is raised. The quantity
                        // is recomputed only if IsBskQtyToUpgrade was already true, and
                        // PrevBsktValue takes the earlier unit value from BsktValueOfOneQty.
                        BsktValue = ResourceHelper.ObjHelper.strBskVAlue;
                        IsBskQtyToUpgrade = true;
                        PrevBsktValue = Convert.ToDouble(BsktValueOfOneQty);
                    }
                }
                else
                {
                    BsktValue = ResourceHelper.ObjHelper.strBskVAlue;
                    IsBskQtyToUpgrade = true;
                    PrevBsktValue = Convert.ToDouble(BsktValueOfOneQty);
                }
            }
            else
            {
                if (MasterSharedMemory.objUserBasketDict.ContainsKey(BasketIdSelectedItem))
                {
                    List<string> outputList = new List<string>();
                    MasterSharedMemory.objUserBasketDict.TryGetValue(BasketIdSelectedItem, out outputList);
                    if (outputList.Count > 0)
                    {
                        // An entry with fewer than three '_' fields makes splitArray[2] throw
                        // IndexOutOfRangeException. An empty index name changes nothing.
                        var splitArray = outputList[0].Split('_');
                        var indexNameValue = splitArray[2];
                        if (!string.IsNullOrEmpty(indexNameValue))
                        {
                            var indexIdValue = MasterSharedMemory.objMasterDicSyb.Values.Where(standard => standard.IndexID == indexNameValue).Select(it => it.IndexCode).FirstOrDefault();
                            if (!(indexIdValue == -1))
                            {
                                if (BroadcastMaster.BroadcastMasterMemory.objIndicesDict.Count > 0 && BroadcastMaster.BroadcastMasterMemory.objIndicesDict.ContainsKey(indexIdValue))
                                {
                                    decimal indexVal = Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objIndicesDict[indexIdValue].IndexValue);
                                    TwodigBsktValue = (indexVal / 100) * 50;
                                    PrevBsktValue = (Double)TwodigBsktValue;
                                    BsktValueOfOneQty = PrevBsktValue;
                                    IsBskQtyToUpgrade = true;
                                    BsktValue = TwodigBsktValue.ToString();
                                }
                                else
                                {
                                    DefaultValue(BsktValue);
                                }
                            }
                            else
                            {
                                DefaultValue(BsktValue);
                            }
                        }
                    }
                    else
                    {
                        DefaultValue(BsktValue);
                    }
                }
            }
        }

        /// <summary>
        /// Sets the resource default as the basket value, raises IsBskQtyToUpgrade for the next
        /// value set, and parses PrevBsktValue from the new text, so later quantity edits multiply
        /// that default. The BsktValue set itself runs before the flag is raised.
        /// </summary>
        private void DefaultValue(string basketValue)
        {
            BsktValue = ResourceHelper.ObjHelper.strBskVAlue;
            IsBskQtyToUpgrade = true;
            PrevBsktValue = Convert.ToDouble(BsktValue);
        }

        private void OnChangeOfBsktVal(object a) => OnChangeOfBsktVal();

        /// <summary>
        /// Runs from the ChangeOfBsktVal command and once in the constructor. It turns off value
        /// recomputation first, so setting BsktQty here does not write back into BsktValue. A value
        /// of 25000 with a one-unit value of 10000 gives a quantity of 2.5. The negative marker, an
        /// empty or zero value, or a zero unit value sets a message and returns without moving
        /// focus; the zero-unit case also resets the quantity to ArrayConstants.defaultBsktQty. On
        /// success the quantity flag is cleared and focus moves on from the quantity box.
        /// </summary>
        public void OnChangeOfBsktVal()
        {
            IsBskVauleToUpgrade = false;
            if (!string.IsNullOrEmpty(BsktQty))
            {
                if (BsktValue == ArrayConstants.strNagativeValue)
                {
                    ViewReply = ConstantArrays.strValueValidationError;
                    return;
                }
                if (BsktValueOfOneQty != 0)
                {
                    if (!string.IsNullOrEmpty(BsktValue) && Convert.ToDouble(BsktValue) != 0)
                    {
                        double qty = Convert.ToDouble(BsktValue) / BsktValueOfOneQty;
                        BsktQty = qty.ToString(ArrayConstants.DecimalValue);
                    }
                    else
                    {
                        ViewReply = ConstantArrays.strQtyValidationError;
                        return;
                    }
                }
                else
                {
                    ViewReply = ConstantArrays.strQVBskEmpty;
                    BsktQty = ArrayConstants.defaultBsktQty;
                    return;
                }
            }
            IsBskQtyToUpgrade = false;
            TraversalRequest focusNext = new TraversalRequest(FocusNavigationDirection.Next);
            focusNext.Wrapped = true;
            if (oBasketOrderEntry!=null)
                oBasketOrderEntry._txtBasketQty.MoveFocus(focusNext);
        }

        private void ValueLabalChange()
        {
            if (Convert.ToDouble(BsktValue) < 50000)
                ViewReply = ConstantArrays._creationValidationMessage;
        }

        private void OnChangeOfBsktQty(object a) => OnChangeOfBsktQty();

        /// <summary>
        /// Counterpart of OnChangeOfBsktVal for the quantity. IsBskQtyToUpgrade is cleared first so
        /// that setting BsktValue does not recompute the quantity. The value becomes the one-unit
        /// value times the quantity: 10000 and 2 give 20000. The negative marker, a quantity of
        /// zero or less, or a unit value of zero or less sets a message and returns without moving
        /// focus; the last case also sets the value to "1". On success, focus moves on from the
        /// protection box.
        /// </summary>
        public void OnChangeOfBsktQty()
        {
            IsBskQtyToUpgrade = false;
            if (!string.IsNullOrEmpty(BsktQty))
            {
                if (BsktQty == ArrayConstants.strNagativeValue)
                {
                    ViewReply = ConstantArrays.strQtyValidationError;
                    return;
                }
                if (Convert.ToDecimal(BsktQty) > 0)
                {
                    if (BsktValueOfOneQty > 0)
                    {
                        decimal val = Convert.ToDecimal(BsktValueOfOneQty) * Convert.ToDecimal(BsktQty);
                        string valreceived = val.ToString(ArrayConstants.DecimalValue);
                        // Any comma in the formatted text is removed, so BsktValue holds digits
                        // and a decimal point only.
                        if (valreceived.Contains(Constants.strComma))
                            BsktValue = valreceived.Replace(Constants.strComma, Constants.strEmpty);
                        else
                            BsktValue = valreceived;
                    }
                    else
                    {
                        ViewReply = ConstantArrays.strEmptyBasketID;
                        BsktValue = "1";
                        return;
                    }
                }
                else
                {
                    ViewReply = ConstantArrays.bsktQuantityError;
                    return;
                }
            }
            TraversalRequest focusNext = new TraversalRequest(FocusNavigationDirection.Next);
            focusNext.Wrapped = true;
            if (oBasketOrderEntry!=null)
                oBasketOrderEntry._txtBsktProkt.MoveFocus(focusNext);
        }

        /// <summary>
        /// Green for buy, magenta for sell. If neither is checked, the colour is left as it was.
        /// </summary>
        public void BuySellWindow(object a)
        {
            if (IsBuyChecked)
            {
                WindowColour = ArrayConstants.strGreenColor;
            }
            else if (IsSellChecked)
            {
                WindowColour = ArrayConstants.strMagentaColor;
            }
        }
        private void ClientTypeChange(object a) => ClientTypeChanged();

        private void ClearValues(object a) => ClearValues();

        /// <summary>
        /// Resets the entry fields, then selects the placeholder basket type, which clears the
        /// grid. A null or empty type list is rebuilt with the placeholder as its only entry.
        /// </summary>
        private void ClearValues()
        {
            ResetValues();
            if (BasketOrdTypeLst != null && BasketOrdTypeLst.Count > 0)
                SelectedBskOrdType = BasketOrdTypeLst[0];
            else
            {
                BasketOrdTypeLst = new ObservableCollection<string>();
                BasketOrdTypeLst.Add(Constants.SelectedOption);
                SelectedBskOrdType = BasketOrdTypeLst[0];
            }
        }

        private void DataGridDoubleClickHandling(object a) => DataGridDoubleClickHandling();

        /// <summary>
        /// Registers the window in the windows dictionary again, then opens the best-five view for
        /// the selected row's scrip. It does nothing further when no row is selected, when the
        /// scrip code is not positive, or when GetStatusForScripBlockByUser reports the scrip as
        /// blocked.
        /// </summary>
        private void DataGridDoubleClickHandling()
        {
            oBasketOrderEntry = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
            if (oBasketOrderEntry != null)
            {
                CommonFunctions.RemoveFromWindowsDict(oBasketOrderEntry?.Name);
                CommonFunctions.AddInWindowsDict(oBasketOrderEntry);
            }
            if (BasketEnquirySelectedItem != null && Convert.ToInt32(BasketEnquirySelectedItem.ScripCode) > 0)
            {
                long scripCode = Convert.ToInt32(BasketEnquirySelectedItem.ScripCode);
                if (CommonFunctions.GetStatusForScripBlockByUser(scripCode, 1))
                    return;
            }
            if (BasketEnquirySelectedItem == null || !(BasketEnquirySelectedItem.ScripCode > 0))
                return;
            CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(BasketEnquirySelectedItem.ScripCode));
            BestFiveVM.MemberQueryBF();
        }

        /// <summary>
        /// Builds and submits the selected basket once prices are available. It resets the run
        /// counters and the MainWindowVM request flags and disables Add and Resubmit. It then
        /// validates side, quantity, value, market protection and client, turns each basket entry
        /// into a BasketOEModel row with its LTP, runs the CP code and entitlement checks, sizes
        /// each row and sends the first order. Every failure path shows a message and re-enables
        /// the buttons; an exception is logged and also re-enables them.
        /// </summary>
        public void addbtnClick()
        {
            IsCPCodeValidationDone = false;
            MainWindowVM.isRequestFromBasket = false;
            MainWindowVM.isRequestFromBatch = false;
            MainWindowVM.IsMarketRequestCompleted = true;

            submittedOrdersCount = 0;
            lastSubmittedOrderId = 0;
            rejectedOrdersCount = 0;
            ViewReply = string.Empty;

            EnableaddBtn(false);
            orderId = 0;
            CommonFunctions.BasketOERequestCount = 0;

            // A fresh list for each run, so rows from an earlier run or a resubmit do not mix in.
            ScripsList = new ObservableCollection<BasketOEModel>();
            try
            {

                if (BasketIdSelectedItem != null && !string.IsNullOrEmpty(BasketIdSelectedItem))
                {
                    // The ID must be a key of objBasketDict even when the rows are later read from
                    // the user-basket dictionary.
                    if (MasterSharedMemory.objBasketDict.ContainsKey(BasketIdSelectedItem))
                    {

                        string orderType = string.Empty;

                        if (IsSellChecked)
                            orderType = Constants.strSell;
                        else
                            orderType = Constants.strBuy;

                        Validate_Message = Constants.strEmpty;
                        Common.Validations.ValidateBuySellField1(orderType,
                                                                 ref Validate_Message, ref Message_Category);
                        if (Validate_Message != string.Empty)
                        {
                            ViewReply = Validate_Message;
                            EnableaddBtn(true);
                            return;
                        }
                        Validate_Message = Constants.strEmpty;
                        if (BsktQty == ArrayConstants.strNagativeValue)
                        {
                            ViewReply = ConstantArrays.strQtyValidationError;
                            EnableaddBtn(true);
                            return;
                        }
                        if (BsktValue == ArrayConstants.strNagativeValue)
                        {
                            ViewReply = ConstantArrays.strValueValidationError;
                            EnableaddBtn(true);
                            return;
                        }
                        // A quantity of exactly zero is refused. Text that is not a number makes
                        // Convert.ToDecimal throw, and the outer catch logs the error and
                        // re-enables the buttons.
                        if (Convert.ToDecimal(BsktQty) == 0)
                        {
                            ViewReply = ConstantArrays.bsktQuantityError;
                            EnableaddBtn(true);
                            return;
                        }

                        Validate_Message = Constants.strEmpty;
                        Common.Validations.ValidateValue(BsktQty,
                                                                 ref Validate_Message, ref Message_Category);
                        if (Validate_Message != string.Empty)
                        {
                            ViewReply = Validate_Message;
                            EnableaddBtn(true);
                            return;
                        }
                        Validate_Message = Constants.strEmpty;
                        Common.Validations.ValidateValue(BsktValue,
                                                                 ref Validate_Message, ref Message_Category);
                        if (Validate_Message != string.Empty)
                        {
                            ViewReply = Validate_Message;
                            EnableaddBtn(true);
                            return;
                        }
                        // The value is compared in hundredths. 49999.99 gives 4999999 and is
                        // refused; 50000 gives 5000000 and passes. The smallest basket value
                        // accepted is therefore 50000.
                        decimal result = Convert.ToDecimal(BsktValue) * 100;
                        if (Convert.ToInt64(result) < 5000000)
                        {
                            ViewReply = ConstantArrays.NotAllowMarketProtectionMessage;
                            EnableaddBtn(true);
                            return;
                        }

                        Validate_Message = Constants.strEmpty;
                        // The protection text is checked against ArrayConstants.strMktPercentage.
                        // In any returned message, Constants.marketProtection is replaced by
                        // Constants.MpCode before it is shown.
                        Common.Validations.ValidateMarketProtectionPercentageUI(ArrayConstants.strMktPercentage,
                                                                                BsktProkt, ref Validate_Message, ref Message_Category);
                        if (Validate_Message != string.Empty)
                        {
                            ViewReply = Validate_Message.Replace(Constants.marketProtection, Constants.MpCode);
                            EnableaddBtn(true);
                            return;
                        }

                        Validate_Message = Constants.strEmpty;
                        Common.Validations.ValidateClientID1(shortClientSelected,
                                                                 ref Validate_Message, ref Message_Category);
                        if (Validate_Message != string.Empty)
                        {
                            ViewReply = Validate_Message;
                            EnableaddBtn(true);
                            return;
                        }

                        // isLoadBasket marks a user basket. Its entries carry a percentage in
                        // field 3 instead of being weighted by price, and its list takes
                        // precedence over the standard list for the same ID.
                        bool isLoadBasket = false;

                        List<string> basketOutputList = new List<string>();
                        MasterSharedMemory.objBasketDict.TryGetValue(BasketIdSelectedItem, out basketOutputList);

                        if (MasterSharedMemory.objUserBasketDict.ContainsKey(BasketIdSelectedItem))
                        {
                            isLoadBasket = true;
                            MasterSharedMemory.objUserBasketDict.TryGetValue(BasketIdSelectedItem, out basketOutputList);
                        }

                        if (basketOutputList.Count > 0)
                        {
                            // Reserves a slice sequence number for this run. Every row carries it
                            // as PartialMsgTag, and several abort paths release it through
                            // ResetSliceSquence.
                            int outputListReturnvalue = CommonFunctions.GetSliceSquence((int)BasketOEModel.SliceType.BaketSliceType);
                            foreach (string lstitem in basketOutputList)
                            {
                                string[] itemString = lstitem.Split('_');

                                BasketOEModel itemBasketOEModel = new BasketOEModel();
                                itemBasketOEModel.ScripCodeID = itemString[(int)BasketOEModel.Basket.BasketScripId].ToString();
                                itemBasketOEModel.ScripName = itemBasketOEModel.ScripCodeID;
                                itemBasketOEModel.ScripCode = CommonFunctions.GetScripCodeFromScripID(itemString[(int)BasketOEModel.Basket.BasketScripId].ToString());

                                // Computing LTP
                                string segment = CommonFunctions.GetSegmentID(itemBasketOEModel.ScripCode);

                                // The price is read as an integer through GetPrice and formatted
                                // with the scrip's number of decimal places for display.
                                int decim = CommonFunctions.GetDecimal(Convert.ToInt32(itemBasketOEModel.ScripCode), ArrayConstants.DatabaseSeg, segment);
                                long prc = CommonFunctions.GetPrice(itemBasketOEModel.ScripCode);
                                itemBasketOEModel.LTPInPa = prc;
                                itemBasketOEModel.LTP = CommonFunctions.DisplayPriceInStringFormat(itemBasketOEModel.LTPInPa, decim);

                                itemBasketOEModel.Shares = itemString[(int)BasketOEModel.Basket.BasketShare];
                                if (!isLoadBasket)
                                {
                                    // A standard basket weights each row by price times shares: an
                                    // LTP of 250.50 and 40 shares give 10020. SubmitForValidation
                                    // later turns these weights into percentages of the total.
                                    double weight = Convert.ToDouble(itemBasketOEModel.LTP) * Convert.ToDouble(itemBasketOEModel.Shares);
                                    itemBasketOEModel.Weightage = Convert.ToString(weight);
                                    itemBasketOEModel.SliceRefID = BasketIdSelectedItem;
                                }
                                else
                                {
                                    // A user basket's field 3 already holds a percentage. The
                                    // Constants.Percentage marker is stripped so the text parses
                                    // as a number.
                                    if (itemString[3].Contains(Constants.Percentage))
                                        itemBasketOEModel.Weightage = itemString[3].Replace(Constants.Percentage, Constants.strEmpty).Trim();
                                    else
                                        itemBasketOEModel.Weightage = itemString[3];
                                    itemBasketOEModel.SliceRefID = BasketIdSelectedItem;
                                }

                                itemBasketOEModel.ApproxQty = itemBasketOEModel.ApproxQty;
                                itemBasketOEModel.percent = itemBasketOEModel.percent;

                                if (IsSellChecked)
                                    itemBasketOEModel.BuySellIndicator = Constants.strSell;
                                else
                                    itemBasketOEModel.BuySellIndicator = Constants.strBuy;

                                // Every basket row is a normal order at price and trigger 0. It
                                // takes its client, type, CP code and protection from the form,
                                // and is tagged with the basket slice type and the basket screen
                                // ID.
                                itemBasketOEModel.OrderType = ResourceHelper.ObjHelper.strNormalOrdType;
                                itemBasketOEModel.ClientId = shortClientSelected;
                                itemBasketOEModel.OrderAction = Common.Enumerations.Order.Modes.A.ToString();
                                itemBasketOEModel.ClientType = clientTypeSelected;
                                itemBasketOEModel.OrderRetentionStatus = ResourceHelper.ObjHelper.strBskOrdType;
                                string segmentB = CommonFunctions.GetSegmentID(itemBasketOEModel.ScripCode);
                                itemBasketOEModel.Segment = segmentB;
                                itemBasketOEModel.Price = 0;
                                itemBasketOEModel.TriggerPrice = 0;
                                itemBasketOEModel.ParticipantCode = txtCpCode;
                                itemBasketOEModel.ProtectionPercentage = BsktProkt;
                                itemBasketOEModel.SliceID = (int)BasketOEModel.SliceType.BaketSliceType;
                                itemBasketOEModel.ScreenId = (int)BasketOEModel.ScreenNameId.BasketNameId;
                                itemBasketOEModel.PartialMsgTag = outputListReturnvalue;
                                itemBasketOEModel.BasketResubmit = false;

                                // UniqueKey combines basket ID, scrip ID and side through a
                                // resource template, and is later sent as BasketOrderKey.
                                string uniqueKey = string.Format(ResourceHelper.ObjHelper.strBsktOrderKey, BasketIdSelectedItem, itemBasketOEModel.ScripCodeID, itemBasketOEModel.BuySellIndicator);
                                itemBasketOEModel.UniqueKey = uniqueKey;
                                // Rows whose LTP is not positive are left out of the run entirely.
                                if (Convert.ToDecimal(itemBasketOEModel.LTP) > 0)
                                {
                                    ScripsList.Add(itemBasketOEModel);
                                }
                            }

                            string clienttypescrip = string.Empty;
                            string CPCodescrip = string.Empty;
                            // This loop builds a temporary OrderModel for each row, used only for
                            // the checks; the rows themselves are sent later.
                            foreach (BasketOEModel scripModel in ScripsList)
                            {
                                OrderModel oOrder = new OrderModel();

                                oOrder.ScripCode = scripModel.ScripCode;

                                oOrder.OrderType = scripModel.OrderType;

                                CommonFunctions.ModelCreation(Convert.ToString(scripModel.ScripCode), scripModel.ScripCodeID, scripModel.Segment, scripModel.BuySellIndicator, Convert.ToString(scripModel.OriginalQty), Convert.ToString(scripModel.RevealQty), Convert.ToString(scripModel.Price),
                                                                         Convert.ToString(scripModel.TriggerPrice), scripModel.ClientType, scripModel.ClientId,
                                                                         scripModel.OrderType, scripModel.OrderRetentionStatus, scripModel.ParticipantCode, true, false, scripModel.ProtectionPercentage, scripModel.OrderAction, ref oOrder);

                                // The CP code check runs once, on the first row. A light warning
                                // keeps the client type and CP code that the validator adjusted
                                // through its ref parameters. An information result clears the
                                // status line and stops the run. No message keeps the form's CP
                                // code. CLIENT and OWN rows then keep their own type.
                                if (!IsCPCodeValidationDone)
                                {
                                    Validate_Message = string.Empty;
                                    string clienttypValue = scripModel.ClientType;
                                    string CPCodeValue = txtCpCode;
                                    Common.Validations.ValidateCPCode1(Convert.ToString(scripModel.ScripCode), ref clienttypValue,
                                                                ResourceHelper.ObjHelper.strNormalOrdType, ref CPCodeValue,
                                                                ref Validate_Message, ref Message_Category, Constants.MpCode);
                                    if (Validate_Message != string.Empty)
                                    {
                                        if (Message_Category == Constants.LightWarningValidation)
                                        {
                                            ViewReply = string.Empty;
                                            clienttypescrip = clienttypValue;
                                            CPCodescrip = CPCodeValue;
                                        }
                                        else
                                        {
                                            if (!string.IsNullOrEmpty(Message_Category) && Message_Category == Constants.InformationValidation)
                                            {
                                                ViewReply = string.Empty;
                                                EnableaddBtn(true);
                                                return;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        if (!string.IsNullOrEmpty(txtCpCode))
                                            CPCodescrip = txtCpCode;
                                        else
                                            CPCodescrip = string.Empty;
                                        clienttypescrip = clienttypValue;
                                    }

                                    if (scripModel.ClientType == Common.Enumerations.Order.ClientTypes.CLIENT.ToString().Trim().ToUpper() || scripModel.ClientType == Common.Enumerations.Order.ClientTypes.OWN.ToString().Trim().ToUpper())
                                        clienttypescrip = scripModel.ClientType;
                                    IsCPCodeValidationDone = true;
                                }


                                if (!IsCPCodeValidationDone)
                                {
                                    oOrder.ClientType = scripModel.ClientType;
                                    CPCodescrip = txtCpCode;
                                }
                                else
                                {
                                    // Once the check has run, each row and the form take the
                                    // chosen client type and CP code. Setting clientTypeSelected
                                    // runs its setter, which clears txtCpCode for OWN, but each
                                    // row already holds CPCodescrip.
                                    oOrder.ClientType = clienttypescrip;
                                    scripModel.ClientType = clienttypescrip;
                                    clientTypeSelected = clienttypescrip;

                                    scripModel.ParticipantCode = CPCodescrip;
                                }

                                // An entitlement failure on any row stops the run before a single
                                // order is sent.
                                bool resultTrade = Common.Validations.TraderEntitlementValidationsForBasket(oOrder, ref Validate_Message,
                                                                                                    ResourceHelper.ObjHelper.strTradeMsg);
                                if (!resultTrade)
                                {
                                    ViewReply = Validate_Message;
                                    EnableaddBtn(true);
                                    return;
                                }
                            }
                            // A standard basket turns price weights into shares of the total. A
                            // user basket takes its stored percentages as given.
                            if (!isLoadBasket)
                            {
                                SubmitForValidation(ScripsList, Constants.strBuy);
                            }
                            else
                                SubmitForValidation(ScripsList, Constants.strBskValidate);
                            DisplayMessageBoxForTEClientValidation = true;
                            // Any row sized to zero stops the run. The message suggests the
                            // largest SuggestedValueForMinQty plus 5000; for example, suggestions
                            // of 1002 and 48000 give 53000. When that maximum is infinite, it
                            // suggests the basket value plus 200000 instead. The slice sequence is
                            // then released.
                            if (ScripsList.Any(it => it.ApproxQty == 0))
                            {
                                if (!double.IsInfinity(ScripsList.Max(it => it.SuggestedValueForMinQty)))
                                    MessageBox.Show(((ScripsList.Max(it => it.SuggestedValueForMinQty) + 5000).ToString() + ResourceHelper.ObjHelper.strBasketMinumumTradeableValue), ResourceHelper.ObjHelper.strBskTitle, MessageBoxButton.OK, MessageBoxImage.Information);
                                else
                                    MessageBox.Show(((Convert.ToDouble(BsktValue) + 200000).ToString() + ResourceHelper.ObjHelper.strBasketMinumumTradeableValue), ResourceHelper.ObjHelper.strBsktValueError1, MessageBoxButton.OK, MessageBoxImage.Information);

                                EnableaddBtn(true);

                                CommonFunctions.ResetSliceSquence((int)BasketOEModel.SliceType.BaketSliceType);
                                return;
                            }
                            // Sends only the first row. Later rows go out one at a time from
                            // OrderProcessor_OnOrderResponseReceived.
                            SubmitForValidation(ScripsList, false);

                        }
                    }
                }
                else
                {
                    ViewReply = ResourceHelper.ObjHelper.strBasketRequired;
                    EnableaddBtn(true);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                EnableaddBtn(true);
            }
        }

        private void BasketMarketProtectionMsg(object a) => BasketMarketProtectionMsg();

        /// <summary>
        /// Backs the Add button. When MarketPictureRequest allows it, this marks a basket price
        /// request as in progress in MainWindowVM, disables Add and Resubmit, and requests the LTP
        /// or close price for the scrip code in the first '_' field of every entry. A user basket
        /// list replaces the standard one for the same ID. An empty list re-enables the buttons
        /// without a message, no selection shows strNoBasket, and a refused request shows the
        /// returned status.
        /// </summary>
        private void BasketMarketProtectionMsg()
        {
            string marketPictureStatus = string.Empty;
            if (Common.Validations.MarketPictureRequest(ref marketPictureStatus))
            {
                MainWindowVM.IsMarketRequestCompleted = false;
                MainWindowVM.isReqSendingContinue = true;
                EnableaddBtn(false);
                MainWindowVM.isRequestFromBasket = true;
                MainWindowVM.isRequestFromBatch = false;
                CommonFunctions.BasketOERequestCount = 0;
                List<int> sourceCode = new List<int>();
                List<string> outputList = new List<string>();

                if (BasketIdSelectedItem != null && !string.IsNullOrEmpty(BasketIdSelectedItem))
                {
                    if (MasterSharedMemory.objBasketDict.ContainsKey(BasketIdSelectedItem))
                        MasterSharedMemory.objBasketDict.TryGetValue(BasketIdSelectedItem, out outputList);
                    if (MasterSharedMemory.objUserBasketDict.ContainsKey(BasketIdSelectedItem))
                    {
                        MasterSharedMemory.objUserBasketDict.TryGetValue(BasketIdSelectedItem, out outputList);
                    }
                    if (outputList != null && outputList.Count > 0)
                    {
                        foreach (string itemString in outputList)
                        {
                            string[] intemString = itemString.Split('_');
                            string trimedString = intemString[0].ToString();
                            int val = (int)CommonFunctions.GetScripCodeFromScripID(intemString[0].ToString());
                            sourceCode.Add(val);

                        }
                        ViewReply = ResourceHelper.ObjHelper.strRequestInProgress;
                        CommonFunctions.RequestLTPOrClosePrice(sourceCode, ResourceHelper.ObjHelper.strTradeMsg);
                    }
                    else
                    {
                        EnableaddBtn(true);
                        MainWindowVM.IsMarketRequestCompleted = true;
                    }
                }
                else
                {
                    ViewReply = ResourceHelper.ObjHelper.strNoBasket;
                    MainWindowVM.IsMarketRequestCompleted = true;
                    EnableaddBtn(true);
                }

            }
            else
            {
                ViewReply = marketPictureStatus;
            }
        }

        /// <summary>
        /// Add and Resubmit are always switched together.
        /// </summary>
        public void EnableaddBtn(bool value)
        {
            IsAddEnabled = value;
            IsResubmitEnable = value;
        }
        /// <summary>
        /// For each entry whose scrip code resolves above zero, requests best-five data for baskets
        /// and runs the query. The query runs twice when the broadcast cache holds a last trade
        /// rate of zero or less for that scrip, and once otherwise.
        /// </summary>
        private void LoadBskIDLargeBasket(List<string> outputList)
        {
            if (outputList != null)
            {
                foreach (string itemString in outputList)
                {
                    string[] stringArray = itemString.Split('_');
                    BasketOEModel basketModel = new BasketOEModel();
                    basketModel.ScripCodeID = stringArray[(int)BasketOEModel.Basket.BasketScripId].ToString();
                    basketModel.ScripName = basketModel.ScripCodeID;
                    basketModel.ScripCode = CommonFunctions.GetScripCodeFromScripID(stringArray[(int)BasketOEModel.Basket.BasketScripId].ToString());
                    // Scrip IDs that do not resolve to a positive code are skipped.
                    if (basketModel.ScripCode > 0)
                    {
                        double ltpAmount = 0;
                        CommonFunctions.CallBestFiveUsingScripCodeForBasket((int)basketModel.ScripCode);
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Count > 0)
                        {
                            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(basketModel.ScripCode)))
                            {
                                ltpAmount = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(basketModel.ScripCode)].LastTradeRate_l;
                                if (ltpAmount <= 0)
                                    BestFiveVM.MemberQueryBF();
                            }
                        }
                        
                        BestFiveVM.MemberQueryBF();
                    }
                }
            }
        }

        /// <summary>
        /// Sends the first row of srcList and so starts the one-at-a-time chain continued by the
        /// response handler; isDetailed becomes BasketResubmit. The row passes
        /// CheckValidationBeforeOrderCreation and then, in order, trader entitlement, client-type
        /// business rules, the order-setting quantity and value limits, and the short-client limit.
        /// Any of these can stop the run. A row that fails the first check is skipped: orderId
        /// moves to 1 and SendBasketOrder takes the next row. An empty list shows a
        /// creation-failure message.
        /// </summary>
        private void SubmitForValidation(ObservableCollection<BasketOEModel> srcList, bool isDetailed)
        {
            try
            {
                if (srcList != null && srcList.Count > 0)
                {
                    orderId = 0;
                    OrderModel oBasketOrderModel = new OrderModel();
                    // Only this first row goes through the full validation chain; the rest go
                    // through SendBasketOrder.
                    BasketOEModel itemModel = srcList[0];
                    bool validateParam = CheckValidationBeforeOrderCreation(itemModel);
                    if (validateParam)
                    {
                        CommonFunctions.ModelCreation(Convert.ToString(itemModel.ScripCode), itemModel.ScripCodeID, itemModel.Segment, itemModel.BuySellIndicator, Convert.ToString(itemModel.OriginalQty), Convert.ToString(itemModel.RevealQty), Convert.ToString(itemModel.Price),
                                                                    Convert.ToString(itemModel.TriggerPrice), itemModel.ClientType, itemModel.ClientId,
                                                                    itemModel.OrderType, itemModel.OrderRetentionStatus, itemModel.ParticipantCode, true, false, itemModel.ProtectionPercentage, itemModel.OrderAction, ref oBasketOrderModel);
                        oBasketOrderModel.ScreenId = (int)BasketOEModel.ScreenNameId.BasketNameId;
                        string ClientID = CommonFunctions.SetCompleteClientID(itemModel.ClientId);
                        if (!string.IsNullOrEmpty(ClientID))
                            oBasketOrderModel.ClientId = ClientID;
                        oBasketOrderModel.ParticipantCode = itemModel.ParticipantCode;
                        oBasketOrderModel.SliceID = itemModel.SliceID;
                        oBasketOrderModel.PartialMsgTag = itemModel.PartialMsgTag;
                        oBasketOrderModel.SliceRefID = itemModel.SliceRefID;
                        if (isDetailed)
                            oBasketOrderModel.BasketResubmit = true;
                        else
                            oBasketOrderModel.BasketResubmit = false;
                        oBasketOrderModel.BasketOrderKey = itemModel.UniqueKey;

                        string TradeErrMsg = string.Empty;
                        bool resultTrade = Common.Validations.TraderEntitlementValidations(oBasketOrderModel, ref TradeErrMsg,
                                                                                            ResourceHelper.ObjHelper.strTradeMsg);
                        if (!resultTrade)
                        {
                            // A hard entitlement error stops the run. A light warning asks once
                            // per run, while DisplayMessageBoxForTEClientValidation is set and the
                            // last answer was Yes. After a No, the run stops, lastStoredResult
                            // goes back to Yes and both buttons are re-enabled. An accepted
                            // warning clears the flag, so later rows are not asked again.
                            if (!TradeErrMsg.StartsWith(Constants.LightWarningValidation))
                            {
                                ViewReply = TradeErrMsg;
                                if (!oBasketOrderModel.BasketResubmit)
                                    EnableaddBtn(true);
                                else
                                    EnableaddBtn(true);
                                return;
                            }
                            else
                            {
                                if (DisplayMessageBoxForTEClientValidation && lastStoredResult == MessageBoxResult.Yes)
                                {
                                    // Only the text after the last colon goes into the prompt: "W:
                                    // limit exceeded" gives " limit exceeded". With no colon, the
                                    // prompt shows only the resource suffix.
                                    int getlastindexofColon = TradeErrMsg.LastIndexOf(':');
                                    string extractedString = string.Empty;
                                    if (getlastindexofColon != -1)
                                    {
                                        int remindStringLength = TradeErrMsg.Length - (getlastindexofColon + 1);
                                        extractedString = TradeErrMsg.Substring(getlastindexofColon + 1, remindStringLength);
                                    }
                                    MessageBoxResult result = MessageBox.Show(extractedString + ResourceHelper.ObjHelper.strLightWarningContinueOrder,
                                                            Constants.LightWarningValidation, MessageBoxButton.YesNo,
                                                            MessageBoxImage.Warning);
                                    lastStoredResult = result;
                                    if (lastStoredResult == MessageBoxResult.No)
                                    {
                                        IsAddEnabled = true;
                                        IsResubmitEnable = true;
                                        lastStoredResult = MessageBoxResult.Yes;
                                        return;
                                    }
                                }
                                else if (lastStoredResult == MessageBoxResult.No)
                                {
                                    IsAddEnabled = true;
                                    IsResubmitEnable = true;
                                    lastStoredResult = MessageBoxResult.Yes;
                                    return;
                                }
                                DisplayMessageBoxForTEClientValidation = false;
                            }
                        }
                        TradeErrMsg = string.Empty;
                        ViewReply = string.Empty;

                        // A confirmation-category result asks whether to go on with this client
                        // type, and No stops the run. A message in any other category lets the run
                        // continue.
                        Common.Validations.ValidateClientTypeBussinessValidation(Convert.ToString(oBasketOrderModel.ScripCode), oBasketOrderModel.ClientType, oBasketOrderModel.ClientId,
                                                                ref TradeErrMsg, ref Message_Category);
                        if (TradeErrMsg != string.Empty)
                        {
                            if (Message_Category == ConstData.ConfirmationCaption)
                            {
                                TradeErrMsg = TradeErrMsg + ResourceHelper.ObjHelper.ClientTypeChange;
                                MessageBoxResult valMessage = MessageBox.Show(TradeErrMsg, ResourceHelper.ObjHelper.strBasketOrder2, MessageBoxButton.YesNo, MessageBoxImage.Warning);
                                if (MessageBoxResult.No == valMessage)
                                {
                                    EnableaddBtn(true);
                                    IsResubmitEnable = true;
                                    return;
                                }
                            }

                        }
                        // A query-category failure asks whether to continue and stops on No. Any
                        // other failure shows a stop box. Both stop paths release the slice
                        // sequence.
                        bool isValid = Common.Validations.OrderSettingValidationForQtyAndValue(oBasketOrderModel, ref TradeErrMsg, ref Message_Category);
                        if (!isValid)
                        {
                            if (Message_Category == Constants.strQuery)
                            {
                                TradeErrMsg = TradeErrMsg + ResourceHelper.ObjHelper.QueryExistsRetainMessage;
                                MessageBoxResult val = MessageBox.Show(TradeErrMsg,
                                                                        ConstData.ConfirmationCaption, MessageBoxButton.YesNo, MessageBoxImage.Question);
                                if (MessageBoxResult.No == val)
                                {
                                    CommonFunctions.ResetSliceSquence((int)BasketOEModel.SliceType.BaketSliceType);
                                    EnableaddBtn(true);
                                    IsResubmitEnable = true;
                                    return;
                                }
                            }
                            else
                            {
                                CommonFunctions.ResetSliceSquence((int)BasketOEModel.SliceType.BaketSliceType);
                                MessageBox.Show(TradeErrMsg, Constants.InformationValidation,
                                                               MessageBoxButton.OK, MessageBoxImage.Stop);
                                EnableaddBtn(true);
                                IsResubmitEnable = true;
                                return;
                            }
                        }

                        // Follows the same prompt rules as the check above. When the order is
                        // accepted or passes, it gets the complete client ID again.
                        bool resultIntitutional = Common.Validations.OrderSettingValidationForShirtClientLimit(oBasketOrderModel, ref TradeErrMsg, ref Message_Category);
                        if (!resultIntitutional)
                        {
                            if (Message_Category == Constants.strQuery)
                            {
                                TradeErrMsg = TradeErrMsg + ResourceHelper.ObjHelper.QueryExistsRetainMessage;
                                MessageBoxResult val = MessageBox.Show(TradeErrMsg,
                                                                        ConstData.ConfirmationCaption, MessageBoxButton.YesNo, MessageBoxImage.Question);
                                if (MessageBoxResult.No == val)
                                {
                                    EnableaddBtn(true);
                                    CommonFunctions.ResetSliceSquence((int)BasketOEModel.SliceType.BaketSliceType);
                                    EnableaddBtn(true);
                                    return;
                                }
                                else
                                {
                                    ClientID = CommonFunctions.SetCompleteClientID(itemModel.ClientId);
                                    if (!string.IsNullOrEmpty(ClientID))
                                        oBasketOrderModel.ClientId = ClientID;
                                }
                            }
                            else
                            {
                                MessageBox.Show(TradeErrMsg, Constants.InformationValidation,
                                                               MessageBoxButton.OK, MessageBoxImage.Stop);
                                EnableaddBtn(true);
                                IsResubmitEnable = true;
                                CommonFunctions.ResetSliceSquence((int)BasketOEModel.SliceType.BaketSliceType);
                                return;
                            }
                        }
                        else
                        {
                            ClientID = CommonFunctions.SetCompleteClientID(itemModel.ClientId);
                            if (!string.IsNullOrEmpty(ClientID))
                                oBasketOrderModel.ClientId = ClientID;
                        }
                        ViewReply = ResourceHelper.ObjHelper.strRequestInProgress;
                        // Each order gets a new processor built around an AddOrder handler.
                        oOrderRequestProcessor = new OrderRequestProcessor((IOrderRqProcessor)new AddOrder());
                        oOrderRequestProcessor.ProcessRequest(oBasketOrderModel);
                    }
                    else
                    {
                        // When the precheck fails, the first row is not sent. orderId moves past
                        // it and SendBasketOrder continues with the next row.
                        CommonFunctions.ModelCreation(Convert.ToString(itemModel.ScripCode), itemModel.ScripCodeID, itemModel.Segment, itemModel.BuySellIndicator, Convert.ToString(itemModel.OriginalQty), Convert.ToString(itemModel.RevealQty), Convert.ToString(itemModel.Price),
                                                                    Convert.ToString(itemModel.TriggerPrice), itemModel.ClientType, itemModel.ClientId,
                                                                    itemModel.OrderType, itemModel.OrderRetentionStatus, itemModel.ParticipantCode, true, false, itemModel.ProtectionPercentage, itemModel.OrderAction, ref oBasketOrderModel);
                        oBasketOrderModel.ScreenId = (int)BasketOEModel.ScreenNameId.BasketNameId;
                        string ClientID = CommonFunctions.SetCompleteClientID(itemModel.ClientId);
                        if (!string.IsNullOrEmpty(ClientID))
                            oBasketOrderModel.ClientId = ClientID;
                        oBasketOrderModel.SliceID = itemModel.SliceID;
                        oBasketOrderModel.PartialMsgTag = itemModel.PartialMsgTag;
                        oBasketOrderModel.SliceRefID = itemModel.SliceRefID;
                        oBasketOrderModel.BasketResubmit = itemModel.BasketResubmit;
                        oBasketOrderModel.BasketOrderKey = itemModel.UniqueKey;
                        orderId++;
                        SendBasketOrder(oBasketOrderModel);
                    }
                }
                else
                {
                    ViewReply = ResourceHelper.ObjHelper.strOECreationFailed1;
                    EnableaddBtn(true);
                    return;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);

            }
        }

        /// <summary>
        /// Precheck run before each send. A row with zero quantity returns false without a message.
        /// A failed scrip code check, or an LTP of zero or less, sets a message and returns false.
        /// Callers skip a failed row rather than stopping the run.
        /// </summary>
        private bool CheckValidationBeforeOrderCreation(BasketOEModel itemModel)
        {
            Validate_Message = string.Empty;
            if (itemModel.OriginalQty == 0)
                return false;
            Validate_Message = string.Empty;
            Common.Validations.ValidateScripCode1(itemModel.ScripCode.ToString(), ref Validate_Message, ref Message_Category);
            if (Validate_Message != string.Empty)
            {
                ViewReply = Validate_Message;
                return false;
            }
            if (!(itemModel.LTPInPa > 0))
            {
                ViewReply = ResourceHelper.ObjHelper.strLTPNotFetched;
                return false;
            }
            return true;
        }
        /// <summary>
        /// Sizes every row of ScripsList, whatever collection is passed in, and needs a non-empty
        /// BsktValue. In strBuy mode a row's percent is its weight over the total weight times 100:
        /// weights of 10020 and 30060 give 25 and 75. In strBskValidate mode the weight already is
        /// the percent. Percents are rounded to four places, with a floor of 0.0001. The result
        /// goes into ApproxQty, OriginalQty and RevealQty.
        /// </summary>
        private void SubmitForValidation(ObservableCollection<BasketOEModel> srcCollection, string modeType)
        {
            try
            {
                srcCollection = ScripsList;
                if (!string.IsNullOrEmpty(BsktValue) && srcCollection.Count > 0)
                {
                    int lstCount = srcCollection.Count;
                    // The total parses every row's Weightage as a double and is used only in
                    // strBuy mode.
                    double totalWeightage = srcCollection.Sum(t => Convert.ToDouble(t.Weightage));
                    for (int aCounter = 0; aCounter < lstCount; aCounter++)
                    {
                        BasketOEModel aItem1 = srcCollection[aCounter];
                        // srcCollection was set to ScripsList, so aItem1 and aItem2 refer to the
                        // same row.
                        BasketOEModel aItem2 = ScripsList[aCounter];
                        if (modeType == Constants.strBskValidate)
                        {
                            aItem1.percent = (Math.Round(Convert.ToDouble(aItem1.Weightage), 4));
                            if (aItem1.percent < 0.0001)
                                aItem1.percent = 0.0001;
                            aItem1.percents = (aItem1.percent).ToString() + Constants.Percentage;
                        }
                        else if (modeType == Constants.strBuy)
                        {
                            double Percentage = (Convert.ToDouble(aItem1.Weightage) / Convert.ToDouble(totalWeightage)) * 100;
                            aItem1.percent1 = Convert.ToDouble(Percentage);
                            aItem1.percent = (Math.Round(Percentage, 4));
                            if (aItem1.percent < 0.0001)
                                aItem1.percent = 0.0001;
                            aItem1.percents = (aItem1.percent).ToString() + Constants.Percentage;
                        }
                        // With a BsktValue of 100000 and 25 percent, the row value is 25000. At an
                        // LTP of 250.50 that is 99.8 shares, floored to 99 before closestMktLotQty
                        // adjusts it to the market lot.
                        double val = ((aItem1.percent * Convert.ToDouble(BsktValue)) / 100);
                        aItem1.value = val;
                        aItem2.value = val;
                        double res = Convert.ToDouble(aItem1.value) / Convert.ToDouble(aItem1.LTP);
                        double ran = Math.Floor(res);
                        aItem1.quantity = RoundUpValue(ran.ToString());
                        aItem2.quantity = RoundUpValue(ran.ToString());
                        int minOrderQty = Convert.ToInt32(CommonFunctions.GetMarketLot(aItem1.ScripCode));
                        long closestModkatLot = CommonFunctions.closestMktLotQty(Convert.ToInt64(aItem1.quantity), minOrderQty);
                        aItem1.ApproxQty = Convert.ToInt32(closestModkatLot);
                        aItem1.OriginalQty = aItem1.ApproxQty;
                        aItem1.RevealQty = aItem1.OriginalQty;
                        // Basket value at which this row's share would buy one lot: a lot of 1, an
                        // LTP of 250.50 and 25 percent give floor(250.50 / 0.25) = 1002.
                        // addbtnClick uses the largest of these when a row sizes to zero.
                        aItem1.SuggestedValueForMinQty = Math.Floor((minOrderQty * Convert.ToDouble(aItem1.LTP)) / (aItem1.percent / 100));

                        aItem2.ApproxQty = Convert.ToInt32(closestModkatLot);
                        aItem2.OriginalQty = aItem1.ApproxQty;
                        aItem2.RevealQty = aItem1.OriginalQty;
                        aItem2.SuggestedValueForMinQty = Math.Floor((minOrderQty * Convert.ToDouble(aItem1.LTP)) / (aItem1.percent / 100));

                    }
                    // One change notice for the whole list, sent after every row has been updated.
                    NotifyPropertyChanged("ScripsList");
                    double finalprotAmount = srcCollection.Sum(it => it.value);
                }
                else
                {
                    // An empty value or an empty list only sets the message; the rows are left
                    // unsized.
                    ViewReply = ResourceHelper.ObjHelper.strBaskInvalid;
                    return;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        /// <summary>
        /// Rebuilds the order-number list for one basket type from the parent slices whose
        /// SliceRefID matches. After a resubmit, the number chosen before it is selected again if
        /// it is still listed. Otherwise the highest number is chosen, which loads its rows. If no
        /// slice matches, only the placeholder remains.
        /// </summary>
        private void LoadBskOrdIDCombo(string SelectedTradersID)
        {
            if (MasterSharedMemory.objParentSliceDetialsDict.Count > 0)
            {
                try
                {
                    BasketOrdIDLst.Clear();
                    BasketOrdIDLst.Add(Constants.SelectedOption);

                    List<int> IdlistToBind = new List<int>();
                    List<SliceDetials> aList = MasterSharedMemory.objParentSliceDetialsDict.Values.Where(it => it.SliceRefID == SelectedTradersID).ToList();
                    if (aList.Count > 0)
                    {
                        int bsktIdSplit = 0;
                        foreach (SliceDetials aSlice in aList)
                        {
                            // The order number is characters 2 to 4 of PartialMsgTag: a tag of
                            // 1200712 gives "007", which is 7. A tag shorter than five characters
                            // throws, and the catch below logs it. The list is sorted ascending,
                            // so its last entry is the highest number.
                            bsktIdSplit = Convert.ToInt32(aSlice.PartialMsgTag.ToString().Substring(2, 3));
                            IdlistToBind.Add(bsktIdSplit);
                            IdlistToBind.Sort();
                        }
                        foreach (int bskIDValue in IdlistToBind)
                        {
                            if (!BasketOrdIDLst.Contains(bskIDValue.ToString()))
                                BasketOrdIDLst.Add(bskIDValue.ToString());
                        }
                        if (lastOrderIsResubmitted)
                        {
                            if (BasketOrdIDLst.Contains(lastBasketIDSelected))
                            {
                                int getIndex = BasketOrdIDLst.IndexOf(lastBasketIDSelected);
                                if (!(getIndex == -1))
                                    SelectedBskOrdID = BasketOrdIDLst[getIndex];
                            }
                            else
                                SelectedBskOrdID = BasketOrdIDLst[BasketOrdIDLst.Count - 1];
                        }
                        else
                        {
                            SelectedBskOrdID = BasketOrdIDLst[BasketOrdIDLst.Count - 1];
                        }
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
            }
        }

        /// <summary>
        /// Loads the enquiry grid for one order number. GetSliceID maps the number and the Basket
        /// slice type to a slice ID. Each child slice whose PartialMsgTag equals that ID is looked
        /// up again by the key built from the tag and scrip ID. ExecQty is ActualQty minus KillQty,
        /// so 100 and 30 give 70.
        /// </summary>
        private void LoadOrders(string SelectedTradersID)
        {

            if (MasterSharedMemory.objParentSliceDetialsDict.Count > 0)
            {
                try
                {
                    if (!string.IsNullOrEmpty(SelectedBskOrdType) && SelectedBskOrdType != Constants.SelectedOption)
                    {
                        if (!string.IsNullOrEmpty(SelectedTradersID))
                        {
                            fetchID = CommonFunctions.GetSliceID(Convert.ToInt32(SelectedTradersID), Common.Enumerations.Order.SliceTypes.Basket.ToString());
                            string bsktstate = string.Empty;
                            if (fetchID > 0)
                            {
                                if (MasterSharedMemory.objSliceOrderDetailsDict.Count > 0)
                                {
                                    List<SliceDetials> sliceList = MasterSharedMemory.objSliceOrderDetailsDict.Values.Where(f => f.PartialMsgTag == fetchID).ToList();
                                    if (sliceList != null && sliceList.Count > 0)
                                    {
                                        OrderCollection.Clear();
                                        foreach (SliceDetials sliceItem in sliceList)
                                        {
                                            BasketOEModel model = new BasketOEModel();
                                            string tempSliceSegment = string.Format(ResourceHelper.ObjHelper.strBsktShSliceKey, sliceItem.PartialMsgTag, sliceItem.scripID);
                                            if (MasterSharedMemory.objSliceOrderDetailsDict.ContainsKey(tempSliceSegment))
                                            {
                                                model.ScripCodeID = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].scripID;
                                                model.PartialMsgTag = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].PartialMsgTag;
                                                model.ScripCode = CommonFunctions.GetScripCodeFromScripID(model.ScripCodeID);
                                                model.BuySellIndicator = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].BuySell;
                                                model.ActualQty = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].ActualQty;
                                                model.KillQty = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].KillQty;
                                                model.ExecQty = model.ActualQty - model.KillQty;
                                                model.ClientId = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].clientID;
                                                model.ClientType = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].clientType;
                                                model.ParticipantCode = MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].CPCode;
                                                // The stored protection is divided by 100 in integer
                                                // arithmetic, so 250 shows as 2 and 199 as 1.
                                                model.ProtectionPercentage = (Convert.ToInt32(MasterSharedMemory.objSliceOrderDetailsDict[tempSliceSegment].BasktProt) / 100).ToString();
                                                model.SliceRefID = MasterSharedMemory.objParentSliceDetialsDict[fetchID].SliceRefID;
                                                OrderCollection.Add(model);
                                            }
                                        }
                                        DisplayOrderCollectionCount();
                                    }
                                    else
                                    {
                                        OrderCollection.Clear();
                                        // When no child slice matches, the grid is cleared and the
                                        // parent slice's Reason is shown instead of a row count.
                                        if (MasterSharedMemory.objParentSliceDetialsDict.ContainsKey(fetchID))
                                            ViewReply = MasterSharedMemory.objParentSliceDetialsDict[fetchID].Reason;
                                        else
                                            ViewReply = string.Empty;

                                    }
                                }
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                    EnableaddBtn(true);
                    IsResubmitEnable = true;
                }
            }
        }

        private void DisplayOrderCollectionCount()
        {
            if (OrderCollection.Count > 0)
            {
                ViewReply = OrderCollection.Count.ToString() + ConstantArrays._ordersFetchedMessage;
            }
        }

        /// <summary>
        /// Fills the basket-type combo at start-up from the parent slices whose key belongs to a
        /// basket. Each distinct SliceRefID is added after the placeholder. The one taken from the
        /// last key visited is then selected, which loads its order numbers and rows.
        /// </summary>
        private void InitializeUserBasket()
        {
            if (MasterSharedMemory.objParentSliceDetialsDict.Count > 0)
            {
                try
                {
                    ICollection<int> aky = MasterSharedMemory.objParentSliceDetialsDict.Keys;
                    List<int> akeyList = new List<int>();
                    foreach (int bkyDigit in aky)
                    {
                        // A key counts as a basket when its decimal text starts with the digits of
                        // the basket slice type. For a slice-type value of 2, keys 2001 and 215
                        // match and 1200 does not.
                        if (bkyDigit.ToString().StartsWith(((int)BasketOEModel.SliceType.BaketSliceType).ToString()))
                            akeyList.Add(bkyDigit);
                    }

                    if (akeyList.Count > 0)
                    {
                        string stringBc = string.Empty;
                        foreach (int cKey in akeyList)
                        {
                            stringBc = MasterSharedMemory.objParentSliceDetialsDict[cKey].SliceRefID;
                            if (!BasketOrdTypeLst.Contains(stringBc))
                            {
                                BasketOrdTypeLst.Add(stringBc);
                            }
                        }
                        // stringBc holds the reference ID of the last key the loop visited.
                        int getIndex = BasketOrdTypeLst.IndexOf(stringBc);
                        if (!(getIndex == -1))
                            SelectedBskOrdType = BasketOrdTypeLst[getIndex];
                        else
                            SelectedBskOrdType = BasketOrdTypeLst[0];
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
            }
        }

        /// <summary>
        /// Handles each basket order response; other modes are ignored. Each response is counted
        /// and moves orderId forward, and while orderId is below ScripsList.Count the next row is
        /// sent. With three rows, SubmitForValidation sends the first, responses one and two send
        /// rows 1 and 2, and the third completes the run. Completion writes slice details (first
        /// submissions only), selects the basket type so the enquiry reloads, re-enables the
        /// buttons, resets the form and shows the counts.
        /// </summary>
        private void OrderProcessor_OnOrderResponseReceived(Object a, string mode)
        {
            try
            {
                if (mode == Common.Enumerations.OrderExecutionStatus.BasketOrder.ToString())
                {
                    OrderModel responseOrder = (OrderModel)a;
                    orderId++;
                    submittedOrdersCount++;
                    isSingleBasketOrderSubmitted = true;
                    // With an empty ScripsList, a response falls through to SendBasketOrder, which
                    // sends nothing.
                    if (ScripsList.Count > 0 && !(orderId < ScripsList.Count))
                    {
                        lastSubmittedOrderId = orderId;
                        orderId = 0;
                        if (!responseOrder.BasketResubmit)
                            CommonFunctions.WriteSliceDetailsinFile(responseOrder, BsktValue, BsktQty);
                        if (!BasketOrdTypeLst.Contains(responseOrder.SliceRefID))
                            BasketOrdTypeLst.Add(responseOrder.SliceRefID);
                        int getIndex = BasketOrdTypeLst.IndexOf(responseOrder.SliceRefID);
                        if (!(getIndex < 0))
                        {
                            // A resubmit remembers the current order number, so that
                            // LoadBskOrdIDCombo, triggered when the type is selected just below,
                            // can select it again.
                            if (!responseOrder.BasketResubmit)
                            {
                                lastOrderIsResubmitted = false;
                                lastBasketIDSelected = string.Empty;
                            }
                            else
                            {
                                lastOrderIsResubmitted = true;
                                lastBasketIDSelected = SelectedBskOrdID;
                            }
                            SelectedBskOrdType = BasketOrdTypeLst[getIndex];
                        }
                        EnableaddBtn(true);
                        // Keeps the client combo locked for OWN. ResetValues runs after this and
                        // unlocks it when short clients are not retained.
                        if (clientTypeSelected == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            if (oBasketOrderEntry != null)
                                oBasketOrderEntry.ClientComboBox.IsEnabled = false;
                        }
                        ResetValues();
                        DisplaySubmittedCount(submittedOrdersCount);
                        lastStoredResult = MessageBoxResult.Yes;
                        DisplayMessageBoxForTEClientValidation = false;
                        isSingleBasketOrderSubmitted = false;
                    }
                    else
                        SendBasketOrder(responseOrder);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                IsAddEnabled = true;
                IsResubmitEnable = true;
            }
        }

        /// <summary>
        /// Reports the counts for the current run in the status line.
        /// </summary>
        private void DisplaySubmittedCount(int count)
        {
            ViewReply = "Orders submitted: " + count.ToString() + ", rejected: " + rejectedOrdersCount.ToString();
        }

        /// <summary>
        /// Adds refID to the basket-type list when it is missing and selects it, so the enquiry
        /// reloads, then shows the submitted and rejected counts.
        /// </summary>
        public void RefreshUI(string refID)
        {
            if (!BasketOrdTypeLst.Contains(refID))
                BasketOrdTypeLst.Add(refID);
            int getIndex = BasketOrdTypeLst.IndexOf(refID);
            SelectedBskOrdType = BasketOrdTypeLst[getIndex];
            DisplaySubmittedCount(submittedOrdersCount);
        }

        /// <summary>
        /// Turns the grid rows into a new ScripsList for resubmission. Each row is first copied
        /// field by field, then rebuilt as a normal order with a fresh LTP, BasketResubmit set, and
        /// the side, client, CP code, protection and PartialMsgTag taken from the slice record.
        /// Rows with no killed quantity or no positive LTP are left out. When none remain, or the
        /// grid is empty, the buttons are re-enabled.
        /// </summary>
        private void PrepareResubmitList(ObservableCollection<BasketOEModel> sourceOrders)
        {
            ObservableCollection<BasketOEModel> copiedOrders = new ObservableCollection<BasketOEModel>();
            if (sourceOrders != null && sourceOrders.Count > 0)
            {
                foreach (BasketOEModel order in sourceOrders)
                {
                    BasketOEModel copy = new BasketOEModel();
                    copy.ScripCodeID = order.ScripCodeID;
                    copy.PartialMsgTag = order.PartialMsgTag;
                    copy.ScripCode = CommonFunctions.GetScripCodeFromScripID(order.ScripCodeID);
                    copy.BuySellIndicator = order.BuySellIndicator;
                    copy.ActualQty = order.ActualQty;
                    copy.KillQty = order.KillQty;
                    copy.ClientId = order.ClientId;
                    copy.ClientType = order.ClientType;
                    copy.ProtectionPercentage = order.ProtectionPercentage;
                    copy.SliceRefID = order.SliceRefID;
                    copy.ParticipantCode = order.ParticipantCode;
                    copiedOrders.Add(copy);
                }
                ScripsList = new ObservableCollection<BasketOEModel>();
                foreach (BasketOEModel order in copiedOrders)
                {
                    BasketOEModel resubmitModel = new BasketOEModel();
                    resubmitModel.ScripCodeID = order.ScripCodeID;
                    resubmitModel.ScripName = order.ScripCodeID;
                    resubmitModel.ScripCode = order.ScripCode;
                    // Only the killed part goes out again: ActualQty 100 with KillQty 30 resubmits
                    // 30.
                    resubmitModel.OriginalQty = order.KillQty;
                    resubmitModel.RevealQty = resubmitModel.OriginalQty;
                    string segment = CommonFunctions.GetSegmentID(resubmitModel.ScripCode);
                    int decim = CommonFunctions.GetDecimal(Convert.ToInt32(resubmitModel.ScripCode), ArrayConstants.DatabaseSeg, segment);
                    long prc = CommonFunctions.GetPrice(resubmitModel.ScripCode);
                    resubmitModel.LTPInPa = prc;
                    resubmitModel.LTP = CommonFunctions.DisplayPriceInStringFormat(resubmitModel.LTPInPa, decim);
                    resubmitModel.SliceRefID = order.SliceRefID;
                    resubmitModel.BuySellIndicator = order.BuySellIndicator;
                    resubmitModel.OrderType = ResourceHelper.ObjHelper.strNormalOrdType;
                    resubmitModel.ClientId = order.ClientId;
                    resubmitModel.OrderAction = Common.Enumerations.Order.Modes.A.ToString();
                    resubmitModel.ClientType = order.ClientType;
                    resubmitModel.OrderRetentionStatus = ResourceHelper.ObjHelper.strBskOrdType;
                    resubmitModel.Price = 0;
                    resubmitModel.TriggerPrice = 0;
                    resubmitModel.ParticipantCode = order.ParticipantCode;
                    resubmitModel.ProtectionPercentage = order.ProtectionPercentage;
                    resubmitModel.SliceID = (int)BasketOEModel.SliceType.BaketSliceType;
                    resubmitModel.PartialMsgTag = order.PartialMsgTag;
                    resubmitModel.BasketResubmit = true;
                    resubmitModel.Segment = CommonFunctions.GetSegmentID(order.ScripCode);
                    // The key uses the basket ID selected in the entry combo, not the row's
                    // SliceRefID.
                    resubmitModel.UniqueKey = string.Format(ResourceHelper.ObjHelper.strBsktOrderKey, BasketIdSelectedItem, resubmitModel.ScripCodeID, resubmitModel.BuySellIndicator);
                    if (Convert.ToDecimal(resubmitModel.LTP) > 0)
                    {
                        if (order.KillQty != 0)
                            ScripsList.Add(resubmitModel);
                    }
                }
            }
            else
            {
                EnableaddBtn(true);
                return;
            }
            if (ScripsList.Count == 0)
                EnableaddBtn(true);
        }

        /// <summary>
        /// Sends the row at orderId and does nothing once orderId is past the end of ScripsList.
        /// Only the trader entitlement check runs here; the client-type, order-setting and
        /// short-client checks run on the first row only, inside SubmitForValidation. A row that
        /// fails the precheck is skipped: orderId advances and the method calls itself for the next
        /// row.
        /// </summary>
        public void SendBasketOrder(OrderModel oBasketOrderModel)
        {
            if (ScripsList.Count > 0 && orderId < ScripsList.Count)
            {
                OrderModel orderModel = new OrderModel();

                BasketOEModel orderObj = ScripsList[orderId];

                bool validateParam = CheckValidationBeforeOrderCreation(orderObj);
                if (validateParam)
                {

                    CommonFunctions.ModelCreation(Convert.ToString(orderObj.ScripCode), orderObj.ScripCodeID, orderObj.Segment, orderObj.BuySellIndicator, Convert.ToString(orderObj.OriginalQty), Convert.ToString(orderObj.RevealQty), Convert.ToString(orderObj.Price),
                                                                    Convert.ToString(orderObj.TriggerPrice), orderObj.ClientType, orderObj.ClientId,
                                                                    orderObj.OrderType, orderObj.OrderRetentionStatus, orderObj.ParticipantCode, true, false, orderObj.ProtectionPercentage, orderObj.OrderAction, ref orderModel);
                    orderModel.ScreenId = (int)BasketOEModel.ScreenNameId.BasketNameId;

                    string ClientID = CommonFunctions.SetCompleteClientID(orderObj.ClientId);
                    if (!string.IsNullOrEmpty(ClientID))
                        orderModel.ClientId = ClientID;
                    orderModel.ParticipantCode = orderObj.ParticipantCode;
                    orderModel.SliceID = orderObj.SliceID;
                    orderModel.PartialMsgTag = orderObj.PartialMsgTag;
                    orderModel.BasketOrderKey = orderObj.UniqueKey;
                    orderModel.SliceRefID = orderObj.SliceRefID;
                    orderModel.BasketResubmit = orderObj.BasketResubmit;
                    string TradeErrMsg = string.Empty;
                    bool resultTrade = Common.Validations.TraderEntitlementValidations(orderModel, ref TradeErrMsg,
                                                                                ResourceHelper.ObjHelper.strTradeMsg);
                    if (!resultTrade)
                    {
                        // Same light-warning rules as SubmitForValidation. A hard error stops the
                        // run, and a light warning is asked at most once per run.
                        if (!TradeErrMsg.StartsWith(Constants.LightWarningValidation))
                        {
                            ViewReply = TradeErrMsg;
                            if (!orderModel.BasketResubmit)
                                EnableaddBtn(true);
                            else
                                EnableaddBtn(true);
                            return;
                        }
                        else
                        {
                            if (DisplayMessageBoxForTEClientValidation && lastStoredResult == MessageBoxResult.Yes)
                            {
                                int getlastindexofColon = TradeErrMsg.LastIndexOf(':');
                                string extractedString = string.Empty;
                                if (getlastindexofColon != -1)
                                {
                                    int remindStringLength = TradeErrMsg.Length - (getlastindexofColon + 1);
                                    extractedString = TradeErrMsg.Substring(getlastindexofColon + 1, remindStringLength);
                                }
                                MessageBoxResult result = MessageBox.Show(extractedString + ResourceHelper.ObjHelper.strLightWarningContinueOrder,
                                                        Constants.LightWarningValidation, MessageBoxButton.YesNo,
                                                        MessageBoxImage.Warning);
                                lastStoredResult = result;
                                if (lastStoredResult == MessageBoxResult.No)
                                {
                                    IsAddEnabled = true;
                                    IsResubmitEnable = true;
                                    lastStoredResult = MessageBoxResult.Yes;
                                    return;
                                }
                            }
                            else if (lastStoredResult == MessageBoxResult.No)
                            {
                                IsAddEnabled = true;
                                IsResubmitEnable = true;
                                lastStoredResult = MessageBoxResult.Yes;
                                return;
                            }
                            DisplayMessageBoxForTEClientValidation = false;
                        }
                    }

                    ViewReply = ResourceHelper.ObjHelper.strRequestInProgress;

                    oOrderRequestProcessor = new OrderRequestProcessor((IOrderRqProcessor)new AddOrder());
                    oOrderRequestProcessor.ProcessRequest(orderModel);
                }
                else
                {
                    CommonFunctions.ModelCreation(Convert.ToString(orderObj.ScripCode), orderObj.ScripCodeID, orderObj.Segment, orderObj.BuySellIndicator, Convert.ToString(orderObj.OriginalQty), Convert.ToString(orderObj.RevealQty), Convert.ToString(orderObj.Price),
                                                                    Convert.ToString(orderObj.TriggerPrice), orderObj.ClientType, orderObj.ClientId,
                                                                    orderObj.OrderType, orderObj.OrderRetentionStatus, orderObj.ParticipantCode, true, false, orderObj.ProtectionPercentage, orderObj.OrderAction, ref orderModel);
                    orderModel.ScreenId = (int)BasketOEModel.ScreenNameId.BasketNameId;

                    string ClientID = CommonFunctions.SetCompleteClientID(orderObj.ClientId);
                    if (!string.IsNullOrEmpty(ClientID))
                        orderModel.ClientId = ClientID;
                    orderModel.SliceID = orderObj.SliceID;
                    orderModel.PartialMsgTag = orderObj.PartialMsgTag;
                    orderModel.SliceRefID = orderObj.SliceRefID;
                    orderModel.BasketResubmit = orderObj.BasketResubmit;
                    orderModel.BasketOrderKey = orderObj.UniqueKey;
                    orderId++;
                    SendBasketOrder(orderModel);
                    ViewReply = ResourceHelper.ObjHelper.strRequestInProgress;
                }
            }
        }

        /// <summary>
        /// Both branches call Math.Floor, so any text containing a decimal point is rounded down:
        /// "12.75" and "12.3" both give 12. Text without a point is parsed as it stands.
        /// SubmitForValidation passes the text of a value it has already floored, so it takes that
        /// last path.
        /// </summary>
        public double RoundUpValue(string Value)
        {
            if (Value.Contains('.'))
            {
                string[] decimalSplit = Value.Split('.');
                if (Convert.ToInt32(decimalSplit[1]) >= 50)
                {
                    double rounddown = System.Math.Floor(Convert.ToDouble(Value));
                    return rounddown;

                }
                else if (Convert.ToInt32(decimalSplit[1]) < 50)
                {
                    double roundUp = System.Math.Floor(Convert.ToDouble(Value));
                    return roundUp;
                }
            }
            return Convert.ToDouble(Value);
        }

        private void GridLineVisible(object a) => GridLineVisible();

        /// <summary>
        /// Toggles grid lines through EnableDisableGridLine, which reads and updates the visibility
        /// text by ref. The window is fetched again first and must be open.
        /// </summary>
        private void GridLineVisible()
        {
            oBasketOrderEntry= Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
            var basicGridLine = GridLinesVisibility;
            CommonFunctions.EnableDisableGridLine(oBasketOrderEntry.OECGridViewEnquiry, ref basicGridLine);
            GridLinesVisibility = basicGridLine;
        }

        private void OpenProfilingWindow(object a) => OpenProfilingWindow();

        private void ShortCut_EscapeUsingUserControl(object a) => EscapeUsingUserControl();
        /// <summary>
        /// Runs on Escape. It saves the window position, re-enables and focuses the owner, resets
        /// the light-warning state and the basket and batch request flags, and removes the window
        /// from the windows dictionary. It then hides the window instead of closing it, leaving the
        /// window object in Application.Current.Windows.
        /// </summary>
        public void EscapeUsingUserControl()
        {
            oBasketOrderEntry = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(oBasketOrderEntry);
            if (oBasketOrderEntry.Owner != null)
            {
                oBasketOrderEntry.Owner.IsEnabled = true;
                oBasketOrderEntry.Owner.Focus();
                oBasketOrderEntry.Owner.Activate();
            }
            lastStoredResult = MessageBoxResult.Yes;
            DisplayMessageBoxForTEClientValidation = false;
            MainWindowVM.isRequestFromBasket = false;
            MainWindowVM.isRequestFromBatch = false;
            CommonFunctions.RemoveFromWindowsDict(oBasketOrderEntry?.Name);
            if (oBasketOrderEntry != null)
                oBasketOrderEntry.Hide();
            ViewReply = string.Empty;
            MainWindowVM.FocusOnMainWindow();

        }

        private void resubmitClick(object a) => resubmitClick();

        /// <summary>
        /// Backs the Resubmit command and needs grid rows and a real basket type. It resets the
        /// counters and the slice request count, rebuilds ScripsList from the grid with
        /// PrepareResubmitList, and sends the first row as a resubmit, with the light warning
        /// allowed once. An empty grid shows strempty and the placeholder type shows
        /// strBasketInvalid; both re-enable the buttons.
        /// </summary>
        private void resubmitClick()
        {
            ViewReply = string.Empty;

            if (OrderCollection != null && OrderCollection.Count > 0)
            {
                EnableaddBtn(false);
                submittedOrdersCount = 0;
                rejectedOrdersCount = 0;
                lastSubmittedOrderId = 0;
                CommonFunctions.BasketOERequestCount = 0;
                if (SelectedBskOrdType != Constants.SelectedOption)
                {
                    PrepareResubmitList(OrderCollection);
                    DisplayMessageBoxForTEClientValidation = true;
                    SubmitForValidation(ScripsList, true);
                }
                else
                {
                    ViewReply = ResourceHelper.ObjHelper.strBasketInvalid;
                    EnableaddBtn(true);
                }
            }
            else
            {
                ViewReply = ResourceHelper.ObjHelper.strempty;
                EnableaddBtn(true);
            }
        }

        /// <summary>
        /// Restores the form after a run or a clear. Without shrtclientRetain, the client and CP
        /// code are emptied, the type goes back to CLIENT and the combo is unlocked. With it, INST
        /// and SPLCLI fall back to CLIENT, while CLIENT and OWN are kept.
        /// </summary>
        public void ResetValues()
        {
            IsAddEnabled = true;
            IsResubmitEnable = true;
            BsktProkt = UtilityOrderDetails.GETInstance.MktProtection == null ? string.Format(ResourceHelper.ObjHelper.strMktProtect, ArrayConstants.strMktPercentage) : string.Format(ResourceHelper.ObjHelper.strMktProtect, UtilityOrderDetails.GETInstance.MktProtection);
            var order = BasketIdSelectedItem;
            // Setting the same ID again after null fires OnSelectionChangeBasket once more, which
            // recomputes the value and quantity; the null step itself only sends a change notice.
            BasketIdSelectedItem = null;
            BasketIdSelectedItem = order;
            if (!shrtclientRetain)
            {
                shortClientSelected = string.Empty;
                txtCpCode = string.Empty;
                clientTypeSelected = Common.Enumerations.Order.ClientTypes.CLIENT.ToString();

                if(oBasketOrderEntry!=null)
                oBasketOrderEntry.ClientComboBox.IsEnabled = true;
            }
            else
            {
                // With the short client retained, only CLIENT and OWN survive a reset unchanged.
                if (clientTypeSelected == Common.Enumerations.Order.ClientTypes.INST.ToString() || clientTypeSelected == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())
                    clientTypeSelected = Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
            }
        }




        /// <summary>
        /// Works only in a logged-in session. It registers the basket window again, then restores
        /// and shows an existing profiling window, or creates and positions a new one. In both
        /// cases the main window becomes its owner and the profiling window is registered in the
        /// windows dictionary.
        /// </summary>
        private void OpenProfilingWindow()
        {
            if (MarketWatch.Shared.SessionData.GETInstance.IsLoggedIN)
            {
                oBasketOrderEntry = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
                if (oBasketOrderEntry != null)
                {
                    CommonFunctions.RemoveFromWindowsDict(oBasketOrderEntry?.Name);
                    CommonFunctions.AddInWindowsDict(oBasketOrderEntry);
                }
                BasketProfiling basketProfiling = Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
                if (basketProfiling != null)
                {
                    if (basketProfiling.WindowState == WindowState.Minimized)
                        basketProfiling.WindowState = WindowState.Normal;

                    basketProfiling.Owner = Application.Current.MainWindow;
                    basketProfiling.Focus();
                    basketProfiling.Show();

                }
                else
                {
                    basketProfiling = new BasketProfiling();
                    CommonFunctions.GetWindowsLocation(basketProfiling);
                    basketProfiling.Owner = Application.Current.MainWindow;
                    basketProfiling.Activate();
                    basketProfiling.Show();
                }

                CommonFunctions.RemoveFromWindowsDict(basketProfiling?.Name);
                CommonFunctions.AddInWindowsDict(basketProfiling);
            }
        }
        #endregion
    }
}
