/*
 * Runs the odd-lot order entry window: it fills parallel scrip symbol and scrip code lists from
 * the ZALVITRO master dictionary and keeps the selected code and symbol in step through
 * ChangeScripName. It copies each change into GrabOddLotOrderEntryVM and UtilityOrderDetails. One
 * shared instance is reached through GetInstance, and its constructor subscribes to order
 * responses and client-profiling changes. The Odd Lot button builds a fresh order, and the Grab
 * button adds an order against a grabbed order id. Each path passes a chain of Validations calls,
 * hands an OrderModel to OrderRequestProcessor with AddOrder and keeps its button disabled until
 * OnOrderResponse re-enables both buttons. The client id, client type and CP code fields feed each
 * other through two change handlers, which use the clientTextChangeSW and clientTypeChangeSW flags
 * to keep from re-entering one another.
 */
namespace CommonFrontEnd.ViewModel.Order
{
    using Constants = CommonFrontEnd.Constants;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;
    using CommonFrontEnd.Common;
    using static CommonFrontEnd.Common.Enumerations.Order;
    using CommonFrontEnd.Global;
    using CommonFrontEnd.Model.Order;
    using CommonFrontEnd.Processor.Order;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.View.Order;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.Profiling;
    using Application = System.Windows.Application;
    using MessageBox = System.Windows.MessageBox;

    /// <summary>
    /// Class OddLotOrderEntryVM.
    /// Implements the <see cref="CommonFrontEnd.ViewModel.BaseViewModel" />
    /// </summary>
    /// <seealso cref="CommonFrontEnd.ViewModel.BaseViewModel" />
    internal class OddLotOrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// The odd lot order entry window
        /// </summary>
        public static CommonFrontEnd.View.Order.OddLotOrderEntry win;

        /// <summary>
        /// The single instance
        /// </summary>
        public static OddLotOrderEntryVM objOddLotOrderEntryVM;

        /// <summary>
        /// Backing field for OrderBuySellIndicator. BuyWindowChanged sets it to the B or S flag
        /// name, GrabBtnClick sets it to the buy or sell string, and ClearValues empties it.
        /// </summary>
        private string _orderBuySellIndicator = string.Empty;

        /// <summary>
        /// The message data
        /// </summary>
        string messageData = string.Empty;

        /// <summary>
        /// The message category
        /// </summary>
        string messageCategory = string.Empty;

        /// <summary>
        /// The on initialize
        /// </summary>
        bool onInitialize = true;

        /// <summary>
        /// The  grab btn sw
        /// </summary>
        bool grabBtnSW = true;

        /// <summary>
        /// Allows the client text change handling
        /// </summary>
        public bool clientTextChangeSW = true;

        /// <summary>
        /// Allows the client type change handling
        /// </summary>
        public bool clientTypeChangeSW = true;

        /// <summary>
        /// The error MSG
        /// </summary>
        string errorMsg = string.Empty;

        /// <summary>
        /// The scrip name odd lot
        /// </summary>
        string scripNameOddLot;

        /// <summary>
        /// The cp code text enable
        /// </summary>
        bool cpCodeTextEnable = true;

        /// <summary>
        /// The scrip sym LST
        /// </summary>
        ObservableCollection<string> _scripSymLst = new ObservableCollection<string>();

        /// <summary>
        /// The scrip name selected
        /// </summary>
        string scripNameSelected;

        /// <summary>
        /// The grab button enabled state
        /// </summary>
        bool grabbtnEnable;

        /// <summary>
        /// The odd lot button enabled state
        /// </summary>
        bool oddLotbtnEnable;

        /// <summary>
        /// The sent order scrip code
        /// </summary>
        string sentOrderScripCode;

        /// <summary>
        /// The sent order scrip identifier
        /// </summary>
        string sentOrderScripID;

        /// <summary>
        /// The sent order buy or sell
        /// </summary>
        string sentOrderBuyOrSell;

        /// <summary>
        /// The sent order qty
        /// </summary>
        int sentOrderQty;

        /// <summary>
        /// The sent order price
        /// </summary>
        long sentOrderPrice;

        /// <summary>
        /// The sent order client identifier
        /// </summary>
        string sentOrderClientID;

        /// <summary>
        /// The selected scrip code
        /// </summary>
        string selectedScripCode;

        /// <summary>
        /// The scrip code LST
        /// </summary>
        ObservableCollection<string> _scripCodeLst = new ObservableCollection<string>();

        /// <summary>
        /// The selected scrip identifier
        /// </summary>
        string selectedScripID;

        /// <summary>
        /// The total qty odd lot
        /// </summary>
        string totalQtyOddLot;

        /// <summary>
        /// The rate odd lot
        /// </summary>
        string rateOddLot;

        /// <summary>
        /// The order identifier
        /// </summary>
        string orderId;

        /// <summary>
        /// The client IDinputlst
        /// </summary>
        List<string> clientIDinputlst;

        /// <summary>
        /// The short client selected
        /// </summary>
        string shortClientSelected;

        /// <summary>
        /// The clienttypelst
        /// </summary>
        ObservableCollection<string> clienttypelst;

        /// <summary>
        /// The short client selected text
        /// </summary>
        string shortClientSelectedText;

        /// <summary>
        /// The client type selected
        /// </summary>
        string clientTypeSelected;

        /// <summary>
        /// The cp code text
        /// </summary>
        string cpCodeText;

        /// <summary>
        /// The buy checked
        /// </summary>
        bool? buyChecked = true;

        /// <summary>
        /// The sell checked
        /// </summary>
        bool sellChecked = false;

        /// <summary>
        /// The short client identifier check 
        /// </summary>
        string shortClientIDCheck;

        /// <summary>
        /// The header title
        /// </summary>
        string headerTitle;

        /// <summary>
        /// The selector open count
        /// </summary>
        public int selectorOpenTimes = 0;

        /// <summary>
        /// Initializes a new instance of the <see cref="OddLotOrderEntryVM"/> class.
        /// </summary>
        public OddLotOrderEntryVM()
        {
            // The body fills both lists and then indexes their first element, so it runs only when
            // the master dictionary has entries. Otherwise this instance keeps empty lists, a null
            // header and no event subscriptions. Because GetInstance caches the instance, that
            // state lasts for the rest of the session.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.Count > 0)
            {
                // Both collections are replaced through their setters, so the bound controls get a
                // property-changed notice before the items are added.
                this.ScripSymLst = new ObservableCollection<string>();
                this.ScripCodeLst = new ObservableCollection<string>();
                // Both order buttons start enabled. Each click path disables its own button until
                // a validation fails or an order response arrives.
                this.OddLotbtnEnable = true;
                this.GrabbtnEnable = true;
                this.ErrorMsg = string.Empty;

                // LoadScripCodeSymList and LoadScripCodeLst walk the same Values sequence back to
                // back, so index i in ScripSymLst and index i in ScripCodeLst come from the same
                // master entry.
                this.LoadScripCodeSymList();
                // LoadClientTypeList selects CLIENT, and that setter runs OddLotTypeChanged. The
                // static win is still unset here, so the combo-box enabling inside that handler is
                // skipped.
                this.LoadClientTypeList();
                this.LoadScripCodeLst();
                // Trace for the first entry (symbol S0, code C0): the SelectedScripId setter finds
                // C0 and calls ChangeScripName with flag 1. That sets SelectedScripCode to C0,
                // whose setter calls ChangeScripName with flag 0, finds S0 already selected,
                // clears values and returns. The next line sets C0 again, which only reaches that
                // same matching check.
                this.SelectedScripId = this.ScripSymLst[0];
                this.SelectedScripCode = this.ScripCodeLst[0];
                // OnOrderResponse discards every response whose window name is not OddLot, so this
                // subscription reacts only to orders from this window.
                OrderProcessor.OnOrderResponse += this.OnOrderResponse;
                // The handler is registered and then the static event is raised at once, so
                // ClientIDinputlst is filled before the window is used. Raising it also runs every
                // other subscriber of that event.
                ClientProfilingVM.OnClientProfilingChange += new System.Action(this.LoadUserConfigurationValues);
                ClientProfilingVM.OnClientProfilingChange?.Invoke();
                // The limit is cast to long, divided by 1000 with integer division and clamped at
                // zero. For example, 2,500,999 becomes 2500, and -5 becomes 0. A zero value shows
                // Constants.GrossLimit instead of a K-format figure.
                long aval = (Limit.g_Limit[0].AvailGrossBuyLimit <= 0) ? 0 : (long)Limit.g_Limit[0].AvailGrossBuyLimit / (1000);
                long aval1 = (Limit.g_Limit[0].AvailGrossSellLimit <= 0) ? 0 : (long)Limit.g_Limit[0].AvailGrossSellLimit / (1000);
                string buy = (aval <= 0) ? Constants.GrossLimit : CommonFunctions.ConvertToKFormat(aval, 2);
                string sell = (aval1 <= 0) ? Constants.GrossLimit : CommonFunctions.ConvertToKFormat(aval1, 2);
                // The header starts as "B: x | S: y" from slot 0 of the limits. LoadTraderLimit
                // replaces it after each order response.
                this.HeaderTitle = "B: " + buy + " | " + "S: " + sell + "";
                // Takes the first open OddLotOrderEntry window, or null if none is open yet. The
                // handlers below test win for null or look it up again for that reason.
                win = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.OddLotOrderEntry>().FirstOrDefault();
            }
        }

        /// <summary>
        /// Bound side indicator. A property-changed notice is raised on each set, even when the
        /// value does not change.
        /// </summary>
        public string OrderBuySellIndicator
        {
            get
            {
                return this._orderBuySellIndicator;
            }
            set
            {
                this._orderBuySellIndicator = value;
                NotifyPropertyChanged(nameof(this.OrderBuySellIndicator));
            }
        }

        #region Bindingfunction
        public string HeaderTitle
        {
            get
            {
                return this.headerTitle;
            }

            set
            {
                this.headerTitle = value;
                this.NotifyPropertyChanged("HeaderTitle");
            }
        }

        /// <summary>
        /// Creates the shared instance lazily on first read. The constructor runs here, so the
        /// master dictionary must already be loaded when this is first touched. Otherwise the
        /// cached instance stays without lists or subscriptions.
        /// </summary>
        public static OddLotOrderEntryVM GetInstance
        {
            get
            {
                // objOddLotOrderEntryVM is assigned only after the constructor returns. During
                // construction it is still null, which BuyWindowChanged checks for.
                if (objOddLotOrderEntryVM == null)
                {
                    objOddLotOrderEntryVM = new OddLotOrderEntryVM();
                }

                return objOddLotOrderEntryVM;
            }
        }

        /// <summary>
        /// Single status line for the window. It shows validation messages, the order-in-progress
        /// text set just before sending, and the order status taken from a response.
        /// </summary>
        public string ErrorMsg
        {
            get
            {
                return this.errorMsg;
            }

            set
            {
                this.errorMsg = value;
                this.NotifyPropertyChanged(nameof(this.ErrorMsg));
            }
        }

        /// <summary>
        /// Gets or sets the name of the scrip.
        /// </summary>
        /// <value>The name of the scrip.</value>
        public string ScripNameOddLot
        {
            get
            {
                return this.scripNameOddLot;
            }

            set
            {
                // A null name is ignored and the previous name stays shown. ChangeScripName can
                // pass null when the master entry has no name.
                if (value != null)
                {
                    this.scripNameOddLot = value;
                    this.NotifyPropertyChanged(nameof(this.ScripNameOddLot));
                }
            }
        }

        /// <summary>
        /// Gets or sets the name of the scrip.
        /// </summary>
        /// <value>The name of the scrip.</value>
        public string ScripNameSelected
        {
            get
            {
                return this.scripNameSelected;
            }

            set
            {
                this.scripNameSelected = value;
                this.NotifyPropertyChanged(nameof(this.ScripNameSelected));
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the grab button is enabled.
        /// </summary>
        /// <value><c>true</c> if the grab button is enabled.</value>
        public bool GrabbtnEnable
        {
            // Grab button state. GrabBtnClick sets it false after its first checks pass, and
            // EnableButtons or a failing later check sets it back to true.
            get
            {
                return this.grabbtnEnable;
            }

            set
            {
                this.grabbtnEnable = value;
                this.NotifyPropertyChanged(nameof(this.GrabbtnEnable));
            }
        }

        /// <summary>
        /// Enabled state of the CP code box. OWN clients turn it off in ClientIDTextChanged and
        /// OddLotTypeChanged, and only OddLotTypeChanged turns it back on for other types.
        /// </summary>
        public bool CpCodeTextEnable
        {
            get
            {
                return cpCodeTextEnable;
            }
            set
            {
                cpCodeTextEnable = value;
                this.NotifyPropertyChanged(nameof(this.CpCodeTextEnable));
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the odd lot button is enabled.
        /// </summary>
        /// <value><c>true</c> if the odd lot button is enabled.</value>
        public bool OddLotbtnEnable
        {
            get
            {
                return this.oddLotbtnEnable;
            }

            set
            {
                this.oddLotbtnEnable = value;
                this.NotifyPropertyChanged(nameof(this.OddLotbtnEnable));
            }
        }

        /// <summary>
        /// Gets or sets the sent order scrip code.
        /// </summary>
        /// <value>
        /// Pass the same.
        /// </value>
        public string SentOrderScripCode
        {
            // SentOrderScripCode and the five properties after it hold the scrip, side, quantity,
            // price and client of the last order handed to the order processor. Both click paths
            // set them just before ProcessRequest.
            get
            {
                return this.sentOrderScripCode;
            }

            set
            {
                this.sentOrderScripCode = value;
                this.NotifyPropertyChanged(nameof(this.SentOrderScripCode));
            }
        }

        /// <summary>
        /// Gets or sets the sent order scrip identifier.
        /// </summary>
        /// <value>
        /// Pass the same.
        /// </value>
        public string SentOrderScripID
        {
            get
            {
                return this.sentOrderScripID;
            }

            set
            {
                this.sentOrderScripID = value;
                this.NotifyPropertyChanged(nameof(this.SentOrderScripID));
            }
        }

        /// <summary>
        /// Gets or sets the sent order buy or sell.
        /// </summary>
        /// <value>
        /// Pass the same.
        /// </value>
        public string SentOrderBuyOrSell
        {
            get
            {
                return this.sentOrderBuyOrSell;
            }

            set
            {
                this.sentOrderBuyOrSell = value;
                this.NotifyPropertyChanged(nameof(this.SentOrderBuyOrSell));
            }
        }

        /// <summary>
        /// Gets or sets the sent order qty.
        /// </summary>
        /// <value>
        /// Pass the same.
        /// </value>
        public int SentOrderQty
        {
            get
            {
                return this.sentOrderQty;
            }

            set
            {
                this.sentOrderQty = value;
                this.NotifyPropertyChanged(nameof(this.SentOrderQty));
            }
        }

        /// <summary>
        /// Gets or sets the sent order price.
        /// </summary>
        /// <value>
        /// Pass the same.
        /// </value>
        public long SentOrderPrice
        {
            get
            {
                return this.sentOrderPrice;
            }

            set
            {
                this.sentOrderPrice = value;
                this.NotifyPropertyChanged(nameof(this.SentOrderPrice));
            }
        }

        /// <summary>
        /// Gets or sets the sent order client identifier.
        /// </summary>
        /// <value>
        /// Pass the same.
        /// </value>
        public string SentOrderClientID
        {
            get
            {
                return this.sentOrderClientID;
            }

            set
            {
                this.sentOrderClientID = value;
                this.NotifyPropertyChanged(nameof(this.SentOrderClientID));
            }
        }

        /// <summary>
        /// Gets or sets the selected scrip code.
        /// </summary>
        /// <value>The selected scrip code.</value>
        public string SelectedScripCode
        {
            get
            {
                return this.selectedScripCode;
            }

            // Setting the code starts the sync chain. Convert.ToInt32 turns null into 0, which
            // matches no entry unless 0 is a key, and it throws on non-numeric text.
            set
            {
                this.selectedScripCode = value;
                this.NotifyPropertyChanged(nameof(this.SelectedScripCode));
                int scripCode = Convert.ToInt32(this.SelectedScripCode);
                int flag = 0;
                // With flag 0 the symbol is made to follow the code. ChangeScripName then sets
                // SelectedScripId, whose setter calls back with flag 1, finds the code already
                // equal, and ends the chain there.
                this.ChangeScripName(scripCode, flag);
                // UtilityOrderDetails.OddlotScripCode holds the last code passed on. Only a real
                // change stores the new code and empties the grab window's buy and sell
                // collections, so setting the same code twice leaves them alone.
                if (UtilityOrderDetails.OddlotScripCode != this.SelectedScripCode)
                {
                    this.BindOddLotValues(value);
                    GrabOddLotOrderEntryVM.GetInsatance.OddLotBuyOrderCollection.Clear();
                    GrabOddLotOrderEntryVM.GetInsatance.OddLotSellOrderCollection.Clear();
                }
            }
        }

        /// <summary>
        /// Gets or sets the scrip sym LST.
        /// </summary>
        /// <value>The scrip sym LST.</value>
        public ObservableCollection<string> ScripSymLst
        {
            // Symbol list filled once in the constructor. Its order matches ScripCodeLst.
            get
            {
                return this._scripSymLst;
            }

            set
            {
                this._scripSymLst = value;
                this.NotifyPropertyChanged(nameof(this.ScripSymLst));
            }
        }

        /// <summary>
        /// Gets or sets the scrip code LST.
        /// </summary>
        /// <value>The scrip code LST.</value>
        public ObservableCollection<string> ScripCodeLst
        {
            get
            {
                return this._scripCodeLst;
            }

            set
            {
                this._scripCodeLst = value;
                this.NotifyPropertyChanged("ScripCodeLst");
            }
        }

        /// <summary>
        /// Gets or sets the selected scrip identifier.
        /// </summary>
        /// <value>
        /// The selected scrip identifier.
        /// </value>
        public string SelectedScripId
        {
            get
            {
                return this.selectedScripID;
            }

            // Setting the symbol scans the whole master dictionary for the first entry with that
            // ScripId and takes its key. If no symbol matches, FirstOrDefault gives the key type's
            // default, which converts to 0, and ChangeScripName then does nothing unless 0 is a
            // key.
            set
            {
                this.selectedScripID = value;
                this.NotifyPropertyChanged(nameof(this.SelectedScripId));
                int scripCode = Convert.ToInt32(MasterSharedMemory.objMastertxtDictBaseZALVITRO.Where(y => y.Value.ScripId == this.SelectedScripId).Select(x => x.Key).FirstOrDefault());
                int flag = 1;

                // Flag 1 makes the code follow the symbol. The chain stops when the code setter's
                // flag-0 call finds the symbol already selected.
                this.ChangeScripName(scripCode, flag);
            }
        }

        /// <summary>
        /// Gets or sets the total qty odd lot.
        /// </summary>
        /// <value>
        /// The total qty odd lot.
        /// </value>
        public string TotalQtyOddLot
        {
            // Quantity is kept as text. It is trimmed before validation, and GrabBtnClick parses
            // it with Convert.ToInt32.
            get
            {
                return this.totalQtyOddLot;
            }

            set
            {
                this.totalQtyOddLot = value;
                this.NotifyPropertyChanged(nameof(this.TotalQtyOddLot));
            }
        }

        /// <summary>
        /// Gets or sets the rate odd lot.
        /// </summary>
        /// <value>
        /// The rate odd lot.
        /// </value>
        public string RateOddLot
        {
            // Rate is kept as rupee text. GrabBtnClick multiplies it by 100 before sending, and
            // LoadBestFiveRate and SetOrderDetails fill it from integer rates.
            get
            {
                return this.rateOddLot;
            }

            set
            {
                this.rateOddLot = value;
                this.NotifyPropertyChanged(nameof(this.RateOddLot));
            }
        }

        /// <summary>
        /// Gets or sets the order id.
        /// </summary>
        /// <value>
        /// The order id.
        /// </value>
        public string OrderId
        {
            // A non-empty OrderId marks a grabbed order. OddLotBtnClick refuses to send while it
            // is set, and GrabBtnClick requires it.
            get
            {
                return this.orderId;
            }

            set
            {
                this.orderId = value;
                this.NotifyPropertyChanged("OrderId");
            }
        }

        /// <summary>
        /// Gets or sets the sell client id inputlst.
        /// </summary>
        /// <value>
        /// The sell client id inputlst.
        /// </value>
        public List<string> ClientIDinputlst
        {
            // Sorted short client ids built by LoadUserConfigurationValues. CheckShortClientID and
            // GetAccountType use them only as a membership test.
            get
            {
                return this.clientIDinputlst;
            }

            set
            {
                this.clientIDinputlst = value;
                this.NotifyPropertyChanged(nameof(this.ClientIDinputlst));
            }
        }

        /// <summary>
        /// Gets or sets the short client selected.
        /// </summary>
        /// <value>
        /// The short client selected.
        /// </value>
        public string ShortClientSelected
        {
            // Holds the selected item of the short client combo box. The client id used by orders
            // comes from ShortClientSelectedText instead.
            get
            {
                return this.shortClientSelected;
            }

            set
            {
                this.shortClientSelected = value;
                this.NotifyPropertyChanged(nameof(this.ShortClientSelected));
            }
        }

        /// <summary>
        /// Gets or sets the client type list.
        /// </summary>
        /// <value>
        /// The client type list.
        /// </value>
        public ObservableCollection<string> Clienttypelst
        {
            get
            {
                return this.clienttypelst;
            }

            // Replacing the list raises a notice so the client type combo box rebinds to the new
            // collection.
            set
            {
                this.clienttypelst = value;
                this.NotifyPropertyChanged(nameof(this.Clienttypelst));
            }
        }

        /// <summary>
        /// Gets or sets the short client selected text.
        /// </summary>
        /// <value>
        /// The short client selected text.
        /// </value>
        public string ShortClientSelectedText
        {
            get
            {
                return this.shortClientSelectedText;
            }

            // Typed client id. It is trimmed and upper-cased into the order's client id, and
            // OddLotTypeChanged writes "OWN" or an empty string into it.
            set
            {
                this.shortClientSelectedText = value;
                this.NotifyPropertyChanged("ShortClientSelectedText");
            }
        }

        /// <summary>
        /// Gets or sets the client type selected.
        /// </summary>
        /// <value>
        /// The client type selected.
        /// </value>
        public string ClientTypeSelected
        {
            get
            {
                return this.clientTypeSelected;
            }

            set
            {
                // Every set runs OddLotTypeChanged, including sets made from inside
                // ClientIDTextChanged. There clientTypeChangeSW is false, so the handler only
                // flips clientTextChangeSW off and back on and leaves the client text alone.
                this.clientTypeSelected = value;
                this.NotifyPropertyChanged("ClientTypeSelected");
                this.OddLotTypeChanged();
            }
        }

        /// <summary>
        /// Gets or sets the cp code text.
        /// </summary>
        /// <value>
        /// The cp code text.
        /// </value>
        public string CpCodeText
        {
            get
            {
                return this.cpCodeText;
            }

            // CP code text, passed by ref to ValidateCPCode1. The validator may change it before
            // it becomes the order's participant code.
            set
            {
                this.cpCodeText = value;
                this.NotifyPropertyChanged("CpCodeText");
            }
        }

        /// <summary>
        /// Gets or sets the buy checked.
        /// </summary>
        /// <value>
        /// The buy checked.
        /// </value>
        public bool BuyChecked
        {
            get
            {
                // The field starts as true and the setter takes a plain bool, so .Value is not
                // reached with null in this code.
                return this.buyChecked.Value;
            }

            set
            {
                this.buyChecked = value;
                this.NotifyPropertyChanged(nameof(this.BuyChecked));
            }
        }

        /// <summary>
        /// Gets or sets the sell checked.
        /// </summary>
        /// <value>
        /// The sell checked.
        /// </value>
        public bool SellChecked
        {
            // Kept separately from BuyChecked. Every check in this class tests BuyChecked first,
            // so buy wins if both are true.
            get
            {
                return sellChecked;
            }

            set
            {
                this.sellChecked = value;
                this.NotifyPropertyChanged(nameof(this.SellChecked));
            }
        }

        /// <summary>
        /// Gets or sets the short client identifier check.
        /// </summary>
        /// <value>
        /// The short client identifier check.
        /// </value>
        public string ShortClientIDCheck
        {
            get
            {
                // Null reads as bool.FalseString ("False"). ClearValues clears the client fields
                // only when the value equals "False", and ClientIDCheck treats only "True" as
                // checked.
                if (this.shortClientIDCheck == null)
                {
                    this.shortClientIDCheck = bool.FalseString;
                }

                return this.shortClientIDCheck;
            }

            set
            {
                this.shortClientIDCheck = value;
                this.NotifyPropertyChanged(nameof(this.ShortClientIDCheck));
            }
        }

        /// <summary>
        /// Gets or sets the window colour.
        /// </summary>
        /// <value>
        /// The window colour, it is used to change the colour by buy or sell.
        /// </value>
        string windowColour;
        /// <summary>
        /// Colour name for the window. BuyWindowChanged sets it to the green constant for buy and
        /// the blue constant for sell.
        /// </summary>
        public string WindowColour
        {
            get
            {
                return this.windowColour;
            }

            set
            {
                this.windowColour = value;
                this.NotifyPropertyChanged(nameof(this.WindowColour));
            }
        }
        #endregion

        #region Click Events
        /// <summary>
        /// The m window loaded
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _window_Loaded;

        /// <summary>
        /// Gets the m window loaded.
        /// </summary>
        /// <value>
        /// The m window loaded.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand Window_Loaded
        {
            get
            {
                // Each command is built on first read and cached in its backing field, so repeated
                // bindings get the same RelayCommand. This one runs WindowLoaded, which hooks the
                // editable text boxes.
                return this._window_Loaded ?? (this._window_Loaded = new CommonFrontEnd.Common.RelayCommand(this.WindowLoaded));
            }
        }

        /// <summary>
        /// The m refresh BTN click
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _RefreshBtnClick;

        /// <summary>
        /// Gets the m refresh BTN click.
        /// </summary>
        /// <value>
        /// The m refresh BTN click.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand RefreshBtnClick
        {
            get
            {
                // Runs Refresh, which validates the selected code and asks for the best five
                // quotes.
                return this._RefreshBtnClick ?? (this._RefreshBtnClick = new CommonFrontEnd.Common.RelayCommand(this.Refresh));
            }
        }

        /// <summary>
        /// The m odd lot BTN click
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _OddLotBtn;

        /// <summary>
        /// Gets the m odd lot BTN click.
        /// </summary>
        /// <value>
        /// The m odd lot BTN click.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand OddLotBtn
        {
            get
            {
                // Runs OddLotBtnClick, the path for a new odd-lot order.
                return this._OddLotBtn ?? (this._OddLotBtn = new CommonFrontEnd.Common.RelayCommand(this.OddLotBtnClick));
            }
        }

        /// <summary>
        /// The m grab BTN click
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _grabBtn;

        /// <summary>
        /// Gets the m grab BTN click.
        /// </summary>
        /// <value>
        /// The m grab BTN click.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand GrabBtn
        {
            get
            {
                // Runs GrabBtnClick, the path that needs a grabbed OrderId.
                return this._grabBtn ?? (this._grabBtn = new CommonFrontEnd.Common.RelayCommand(this.GrabBtnClick));
            }
        }

        /// <summary>
        /// The m guidelines click
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _GuidelinesClick;

        /// <summary>
        /// Gets the m guidelines click.
        /// </summary>
        /// <value>
        /// The m guidelines click.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand GuidelinesClick
        {
            get
            {
                // Runs GuidelinesClickFunction, which shows or reuses the help window owned by
                // this window.
                return this._GuidelinesClick ?? (this._GuidelinesClick = new CommonFrontEnd.Common.RelayCommand(this.GuidelinesClickFunction));
            }
        }

        /// <summary>
        /// The txt cl client identifier
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _clientIDtxt_TextChanged;

        /// <summary>
        /// Gets the cl client identifier.
        /// </summary>
        /// <value>
        /// The cl client identifier.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand ClientIDtxt_TextChanged
        {
            get
            {
                // Runs ClientIDTextChanged, which looks the typed id up in the client profiles.
                return this._clientIDtxt_TextChanged ?? (this._clientIDtxt_TextChanged = new CommonFrontEnd.Common.RelayCommand(this.ClientIDTextChanged));
            }
        }

        /// <summary>
        /// The m close window
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _CloseWindowsOnEscape;

        /// <summary>
        /// Gets the m close window .
        /// </summary>
        /// <value>
        /// The m close window.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // Runs CloseWindow, which hides the window rather than closing it.
                return this._CloseWindowsOnEscape ?? (this._CloseWindowsOnEscape = new CommonFrontEnd.Common.RelayCommand(this.CloseWindow));
            }
        }

        /// <summary>
        /// The short client identifier check command
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _shortClientIDCheck;

        /// <summary>
        /// Short the client identifier check.
        /// </summary>
        public CommonFrontEnd.Common.RelayCommand ShortClientIDCheckCMD
        {
            get
            {
                // Runs ClientIDCheck. It needs a non-null parameter to act.
                return this._shortClientIDCheck ?? (this._shortClientIDCheck = new CommonFrontEnd.Common.RelayCommand(this.ClientIDCheck));
            }
        }

        /// <summary>
        /// The m window
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _BuyWindow;
        /// <summary>
        /// Gets the m window.
        /// </summary>
        /// <value>
        /// The m window.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand BuyWindow
        {
            get
            {
                // Runs BuyWindowChanged, which recolours the window and sets the side indicator.
                return _BuyWindow ?? (_BuyWindow
                                  = new CommonFrontEnd.Common.RelayCommand(this.BuyWindowChanged));
            }
        }

        /// <summary>
        /// The odd lot qty key command
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _oddLotQtyKeyCommand;

        /// <summary>
        /// Gets the odd lot qty key command.
        /// </summary>
        /// <value>
        /// The odd lot qty key command.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand OddLotQtyKeyCommand
        {
            get
            {
                // Runs OddLotQtyChange. The command parameter names the up or down step.
                return this._oddLotQtyKeyCommand ?? (this._oddLotQtyKeyCommand = new CommonFrontEnd.Common.RelayCommand(this.OddLotQtyChange));
            }
        }

        /// <summary>
        /// The _odd lot rate key command
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _oddLotRateKeyCommand;

        /// <summary>
        /// Gets the odd lot rate key command.
        /// </summary>
        /// <value>
        /// The odd lot rate key command.
        /// </value>
        public CommonFrontEnd.Common.RelayCommand OddLotRateKeyCommand
        {
            get
            {
                // Runs OddLotRateChange. It acts only while the rate box has focus.
                return this._oddLotRateKeyCommand ?? (this._oddLotRateKeyCommand = new CommonFrontEnd.Common.RelayCommand(this.OddLotRateChange));
            }
        }

        /// <summary>
        /// odderLotWindows_the loaded.
        /// It was used because of direct key press or keyboard typing the value changes does not perform.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void OddLotOrderEntry(object obj)
        {
            // The command parameter must be the loaded window itself. Focus starts in cbxClientID,
            // which the focus handler below treats as the scrip symbol entry.
            OddLotOrderEntry win = obj as OddLotOrderEntry;
            win.cbxClientID.Focus();
            // The editable TextBox is found by its template part name, which exists only after the
            // template is applied. This is why the hook runs from the Loaded command.
            TextBox cpCode = (TextBox)win.cbxClientID.Template.FindName(Constants.PART_EditableTextBox, win.cbxClientID);
            if (cpCode != null)
            {
                // Typed text is upper-cased, and the leave-focus handler checks the finished entry
                // rather than each keystroke.
                cpCode.CharacterCasing = CharacterCasing.Upper;
                cpCode.LostKeyboardFocus += new System.Windows.Input.KeyboardFocusChangedEventHandler(this.CpCodetext_GotKeyboardFocus);
            }
            // The same hook for txtCPCode, which the focus handler treats as the scrip code entry.
            cpCode = (TextBox)win.txtCPCode.Template.FindName(Constants.PART_EditableTextBox, win.txtCPCode);
            if (cpCode != null)
            {
                cpCode.CharacterCasing = CharacterCasing.Upper;
                cpCode.LostKeyboardFocus += new System.Windows.Input.KeyboardFocusChangedEventHandler(this.CpCodetext_GotKeyboardFocus);
            }
        }

        /// <summary>
        /// Cps the code text got keyboard focus.
        /// </summary>
        /// <param name="aSender">The a sender.</param>
        /// <param name="e">The events</param>
        private void CpCodetext_GotKeyboardFocus(object aSender, System.Windows.RoutedEventArgs e)
        {
            // Runs when either hooked box loses keyboard focus. It accepts a typed symbol or code
            // that exists in the master maps and otherwise puts the current selection back into
            // the box.
            var sender = (TextBox)aSender;
            string symID;
            int precesion = 0;
            // The box is told apart by the name of the control that owns its template, not by the
            // TextBox itself.
            if (((FrameworkElement)((TextBox)aSender).TemplatedParent).Name == Constants.cbxClientID)
            {
                symID = sender.Text;
                if (symID != this.SelectedScripId)
                {
                    // A known symbol is selected through the setter, which brings the code along.
                    // For an unknown one, precesion holds the current scrip code, and the box
                    // reverts to that code's symbol or to the InstrumentNameFormat placeholder.
                    // For example, typing an unknown symbol while code 500 is selected restores
                    // the symbol stored for 500 in objScripMasterDictAll.
                    if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(symID))
                    {
                        this.SelectedScripId = symID;
                    }
                    else
                    {
                        precesion = Convert.ToInt32(this.SelectedScripCode);
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(precesion))
                            symID = MasterSharedMemory.objScripMasterDictAll[precesion].ScripId;
                        else
                            symID = Constants.InstrumentNameFormat;
                    }
                    // The setter runs only on a real difference, to avoid repeating the sync
                    // chain.
                    if (symID != this.SelectedScripId)
                        this.SelectedScripId = symID;
                    sender.Text = symID;
                }
            }
            else if (((FrameworkElement)((TextBox)aSender).TemplatedParent).Name == Constants.txtCPCode)
            {
                // In this branch precesion is a scrip code. A non-zero parse takes the typed
                // number. A zero, blank, non-numeric or out-of-range entry falls back to the code
                // that objScripMasterDictMap holds for the current symbol.
                int lot;
                int.TryParse(sender.Text, out lot);
                if (lot != 0)
                {
                    precesion = Convert.ToInt32(sender.Text);
                }
                else
                {
                    symID = SelectedScripId;
                    if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(symID))
                        precesion = Convert.ToInt32(MasterSharedMemory.objScripMasterDictMap[symID]);
                }
                // If nothing is selected yet, the grab window's code is used, so the comparison
                // below has a value.
                if (SelectedScripCode == null)
                { SelectedScripCode = GrabOddLotOrderEntryVM.GetInsatance.SelectedScripCode; }
                // Example with 500 selected: typing 532 when 532 is in objScripMasterDictAll
                // selects 532. Typing 999 when it is absent sets precesion back to 500 and the box
                // shows "500". A code of 0 shows the placeholder instead of a number.
                if (sender.Text != SelectedScripCode.ToString())
                {
                    if (!(precesion == Convert.ToInt32(SelectedScripCode)))
                    {
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(precesion))
                        {
                            SelectedScripCode = precesion.ToString();
                        }
                        else
                        {
                            precesion = Convert.ToInt32(SelectedScripCode);
                        }
                    }
                    if (precesion == 0)
                        sender.Text = Constants.InstrumentNameFormat;
                    else
                        sender.Text = precesion.ToString();
                }
            }
        }
        #endregion

        /// <summary>
        /// Windows the loaded.it loaded the window
        /// </summary>
        /// <param name="obj">The object.</param>
        private void WindowLoaded(object obj)
        {
            // Only forwards to the hook that sets up the editable text boxes.
            this.OddLotOrderEntry(obj);
        }

        /// <summary>
        /// Closes the grab odd lot window.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void CloseGrabOddLotWindow(object obj)
        {
            // Saves the grab window's position, gives focus back to its owner, drops it from the
            // window registry and hides it. Because it is hidden rather than closed, the same
            // window object can be shown again.
            GrabOddLotOrderEntry grabWin = Application.Current.Windows.OfType<GrabOddLotOrderEntry>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(grabWin);
            if (grabWin.Owner != null)
            {
                grabWin.Owner.IsEnabled = true;
                grabWin.Owner.Focus();
                grabWin.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(grabWin?.Name);
            grabWin?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Shorts the client identifier check.
        /// </summary>
        private void CheckShortClientID()
        {
            // grabBtnSW gates the whole check and is set back to true at the end. Only non-OWN
            // client types are looked at. A listed id takes its CP code and client type from the
            // first profile whose short or complete id matches. A typed "OWN" switches the type to
            // OWN.
            try
            {
                if (grabBtnSW)
                {
                    onInitialize = false;
                    if (this.ClientTypeSelected != CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                    {
                        if (this.ClientIDinputlst != null && this.ClientIDinputlst.Contains(this.ShortClientSelectedText))
                        {
                            int count = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => (x.ShortClientId == this.ShortClientSelectedText || x.CompleteClientId == this.ShortClientSelectedText)).Count();
                            if (count > 0)
                            {
                                this.CpCodeText = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => (x.ShortClientId == this.ShortClientSelectedText || x.CompleteClientId == this.ShortClientSelectedText)).FirstOrDefault().CPCodeEquity;
                                // The client type is copied as stored in the profile. The setter
                                // then runs OddLotTypeChanged unless clientTypeChangeSW is off.
                                this.ClientTypeSelected = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => (x.ShortClientId == this.ShortClientSelectedText || x.CompleteClientId == this.ShortClientSelectedText)).FirstOrDefault().ClientType;
                            }
                            else if (this.ShortClientSelectedText == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                            {
                                this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                this.CpCodeText = string.Empty;
                            }
                        }
                        else
                        {
                            if (this.ShortClientSelectedText == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                            {
                                this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
                            }
                        }
                        this.ErrorMsg = string.Empty;
                    }
                }
                grabBtnSW = true;
            }
            catch (Exception ex)
            {
                // Failures are only logged, and grabBtnSW is not reset on that path.
                ExceptionUtility.LogError(ex, -1, Constants.DASH);
            }
        }

        /// <summary>
        /// Changes the window colour and indicator by the buy or sell side.
        /// </summary>
        /// <param name="obj">The object.</param>
        public void BuyWindowChanged(object obj)
        {
            // Does nothing until the shared instance exists. The side is read through GetInstance
            // and written to this instance. If neither side is checked, the colour and indicator
            // stay as they were.
            if (objOddLotOrderEntryVM != null)
            {
                GetInstance.ErrorMsg = string.Empty;
                if (GetInstance.BuyChecked)
                {
                    this.WindowColour = Constants.ColorGreen;
                    this.OrderBuySellIndicator = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.B.ToString();
                }
                else if (GetInstance.SellChecked)
                {
                    this.WindowColour = Constants.ColorBlue;
                    this.OrderBuySellIndicator = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.S.ToString();
                }
            }
        }

        /// <summary>
        /// Client identifier check.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void ClientIDCheck(object obj)
        {
            // A null parameter does nothing. When checked, the current short id is stored in
            // UtilityOrderDetails so it can be reused. When unchecked, the stored id and the
            // client fields are cleared and the type goes back to CLIENT.
            if (obj != null)
            {
                if (this.ShortClientIDCheck == bool.TrueString)
                {
                    UtilityOrderDetails.GETInstance.IsShortClientIDChecked = Constants.TrueString;
                    UtilityOrderDetails.GETInstance.ShortClientID = this.ShortClientSelectedText;
                }
                else
                {
                    UtilityOrderDetails.GETInstance.IsShortClientIDChecked = Constants.FalseString;
                    UtilityOrderDetails.GETInstance.ShortClientID = string.Empty;
                    this.ShortClientSelectedText = string.Empty;
                    this.CpCodeText = string.Empty;
                    // Setting CLIENT runs OddLotTypeChanged, which turns the CP code box back on
                    // because the client text is no longer "OWN".
                    this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
                }
            }
        }

        /// <summary>
        /// Short the client identifier text changed.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void ClientIDTextChanged(object obj)
        {
            try
            {
                // clientTypeChangeSW is turned off first, so the ClientTypeSelected writes below
                // do not let OddLotTypeChanged overwrite the client text. The whole body is
                // skipped while clientTextChangeSW is off, which is the case while
                // OddLotTypeChanged itself writes the text.
                clientTypeChangeSW = false;
                if (this.clientTextChangeSW)
                {
                    if (win != null)
                        win.cbxShortClientID.IsEnabled = true;
                    // The CP code is blanked before the lookup, so an id with no profile leaves it
                    // empty.
                    this.CpCodeText = string.Empty;
                    if (!string.IsNullOrEmpty(this.ShortClientSelectedText))
                    {
                        if (ClientProfilingVM.GetInstance != null)
                        {
                            if (ClientProfilingVM.GetInstance.ObjClientCollection != null && ClientProfilingVM.GetInstance.ObjClientCollection.Count > 0)
                            {
                                // A profile matches on either its short id or its complete id, so
                                // both forms of a client id are accepted.
                                int count = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => (x.ShortClientId == this.ShortClientSelectedText || x.CompleteClientId == this.ShortClientSelectedText)).Count();
                                if (count > 0)
                                {
                                    this.CpCodeText = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => (x.ShortClientId == this.ShortClientSelectedText || x.CompleteClientId == this.ShortClientSelectedText)).FirstOrDefault().CPCodeEquity;
                                    // This lookup matches on the short or complete id, like the
                                    // count above.
                                    string clientType = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => (x.ShortClientId == this.ShortClientSelectedText || x.CompleteClientId == this.ShortClientSelectedText)).FirstOrDefault().ClientType;
                                    // For FII or FRG clients with no equity CP code, the box is
                                    // filled with the FII type name instead.
                                    if ((string.IsNullOrEmpty(this.CpCodeText) || this.CpCodeText == string.Empty) && (clientType == ClientTypes.FII.ToString() || clientType == ClientTypes.FRG.ToString()))
                                    {
                                        this.CpCodeText = ClientTypes.FII.ToString();
                                    }
                                    // Profile types map to window types: OWN stays OWN and locks
                                    // the short-client box and the CP code box, CLIENT stays
                                    // CLIENT, FRG becomes SPLCLI and FII becomes INST. Any other
                                    // type leaves the selection unchanged.
                                    if (clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                                    {
                                        if (win != null)
                                            win.cbxShortClientID.IsEnabled = false;
                                        this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                        this.CpCodeTextEnable = false;
                                    }
                                    else if (clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString())
                                    {
                                        this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
                                    }
                                    else if (clientType == ClientTypes.FRG.ToString())
                                    {
                                        this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString();
                                    }
                                    else if (clientType == ClientTypes.FII.ToString())
                                    {
                                        this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString();
                                    }
                                }
                                else if (this.ShortClientSelectedText == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                                {
                                    // A typed "OWN" that matches no profile still switches the
                                    // window to OWN mode.
                                    if (win != null)
                                        win.cbxShortClientID.IsEnabled = false;
                                    this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                    this.CpCodeTextEnable = false;
                                }
                            }
                        }
                    }
                }
                // Turned back on only when no exception was raised.
                clientTypeChangeSW = true;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.DASH);
            }
        }

        /// <summary>
        /// Loads the scrip code symbol list.
        /// </summary>
        private void LoadScripCodeSymList()
        {
            // Adds symbols in dictionary order. This must stay the same walk as LoadScripCodeLst,
            // because the constructor pairs index 0 of the two lists.
            foreach (var item in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values)
            {
                this.ScripSymLst.Add(item.ScripId);
            }
        }

        /// <summary>
        /// Loads the client type list.
        /// </summary>
        public void LoadClientTypeList()
        {
            // The list is rebuilt each call and holds only CLIENT and OWN. The last line selects
            // CLIENT whatever was selected before, and each of these sets runs OddLotTypeChanged.
            this.Clienttypelst = new ObservableCollection<string>();
            if (string.IsNullOrEmpty(this.ClientTypeSelected))
                this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
            this.Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString());
            this.Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString());
            this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();  //Default
        }

        /// <summary>
        /// Loads the scrip code list.
        /// </summary>
        private void LoadScripCodeLst()
        {
            // Stores each ScripCode as text, in the same order as the symbols.
            foreach (var item in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values)
            {
                this.ScripCodeLst.Add(item.ScripCode.ToString());
            }
        }

        /// <summary>
        /// Loads OddLot.
        /// </summary>
        /// <param name="Scripcode">The scripcode.</param>
        private void BindOddLotValues(string Scripcode)
        {
            // Records the code in the shared UtilityOrderDetails. The SelectedScripCode setter
            // compares against it to detect a real scrip change.
            UtilityOrderDetails.OddlotScripCode = Scripcode;
        }

        /// <summary>
        /// Changes the name of the scrip.
        /// </summary>
        /// <param name="scripCode">The scrip code, the master dictionary's key.</param>
        /// <param name="flag">The flag.</param>
        public void ChangeScripName(int scripCode, int flag)
        {
            // The master dictionary is keyed by scrip code. Flag 1 means the symbol changed
            // and the code must follow; flag 0 means the code changed and the symbol must follow.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(scripCode))
            {
                // If the code already matches, the flag-1 call made from the code setter stops
                // here. This is what ends the back-and-forth between the two setters.
                if (flag == 1)
                {
                    if (this.SelectedScripCode == MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripCode.ToString())
                    {
                        this.ClearValues();
                        return;
                    }
                    // Setting the code re-enters ChangeScripName with flag 0. That call finds the
                    // symbol already selected, clears values and returns before the name is read
                    // below.
                    this.SelectedScripCode = MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripCode.ToString();
                    // The name is read by the newly set code, converted to Int64 to index the
                    // dictionary.
                    this.ScripNameOddLot = MasterSharedMemory.objMastertxtDictBaseZALVITRO[Convert.ToInt64(this.SelectedScripCode)].ScripName;
                    this.CheckScripNameTxtReadOnlyOrNot();
                    // The grab view model is updated only when its code differs, so a code that is
                    // already shared is not written back into it.
                    if (GrabOddLotOrderEntryVM.GetInsatance.SelectedScripCode == MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripCode.ToString())
                    {
                        this.ClearValues();
                        return;
                    }
                    GrabOddLotOrderEntryVM.GetInsatance.SelectedScripCode = MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripCode.ToString();
                }

                if (flag == 0)
                {
                    // Mirror of the flag-1 check: when the symbol already matches, the chain
                    // started by the symbol setter ends here.
                    if (this.SelectedScripId == MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripId.ToString())
                    {
                        this.ClearValues();
                        return;
                    }

                    this.SelectedScripId = MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripId.ToString();
                    this.ScripNameOddLot = MasterSharedMemory.objMastertxtDictBaseZALVITRO[Convert.ToInt64(this.SelectedScripCode)].ScripName;
                    this.CheckScripNameTxtReadOnlyOrNot();
                    // The grab window's symbol is updated only when it differs, in the same way as
                    // its code in the flag-1 path.
                    if (GrabOddLotOrderEntryVM.GetInsatance.ScripSymSelected == MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripId.ToString())
                    {
                        this.ClearValues();
                        return;
                    }

                    GrabOddLotOrderEntryVM.GetInsatance.ScripSymSelected = MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripId.ToString();
                }
                // Reached after a completed sync, and clears quantity, rate, order id and side.
                // Client fields are cleared too unless ShortClientIDCheck holds something other
                // than "False".
                this.ClearValues();
            }
        }

        /// <summary>
        /// Takes over the grabbed order values.
        /// </summary>
        private void CheckScripNameTxtReadOnlyOrNot()
        {
            // Each shared grabbed value is copied only when it is non-empty, so a missing value
            // leaves the current field as it was.
            if (!string.IsNullOrEmpty(UtilityOrderDetails.OrderId))
                this.OrderId = UtilityOrderDetails.OrderId;
            if (!string.IsNullOrEmpty(UtilityOrderDetails.RateOddLot))
                this.RateOddLot = UtilityOrderDetails.RateOddLot;
            if (!string.IsNullOrEmpty(UtilityOrderDetails.TotalQtyOddLot))
                this.TotalQtyOddLot = UtilityOrderDetails.TotalQtyOddLot;
        }

        /// <summary>
        /// Refresh the data called from ui .XAML.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void Refresh(object obj)
        {
            // Convert.ToInt64 turns a null code into 0, which gets the blank-code message. A code
            // that the user has blocked returns without a message.
            long scripCode = -1;
            scripCode = Convert.ToInt64(this.SelectedScripCode);
            if (!(scripCode > 0))
            {
                this.ErrorMsg = Constants.ScripCodeLBlank;
            }
            else
            {
                if (scripCode > 0)
                {
                    if (CommonFunctions.GetStatusForScripBlockByUser(scripCode, 1)) return;
                }
                this.messageData = string.Empty;
                // The segment login check writes into messageData. A non-empty result is shown and
                // stops the best-five request.
                Validations.ValidateSegLoginForOrders1(Convert.ToString(scripCode), ref this.messageData, ref this.messageCategory, false);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                }
                else
                {
                    // Requests best five quotes for the code and then runs BestFiveVM's member
                    // query.
                    CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(scripCode));
                    BestFiveVM.MemberQueryBF();
                }
            }
        }

        /// <summary>
        /// Loads the best rate of the opposite side into the rate.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void LoadBestFiveRate(object obj)
        {
            // The scrip's Precision is the power of ten used to scale integer rates. For example,
            // BuyRateL 152550 with Precision 2 gives 1525.5. A code missing from
            // objScripMasterDictAll throws here.
            int aSegID = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(this.SelectedScripCode)].Precision;
            // A scrip with no broadcast entry gets an empty ScripDetails, so
            // UpdateScripDataFromMemory still receives an object.
            BroadcastReceiver.ScripDetails objScripDetails = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Key == Convert.ToInt32(this.SelectedScripCode)).Select(y => y.Value).FirstOrDefault() == null ? new BroadcastReceiver.ScripDetails() : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Key == Convert.ToInt32(this.SelectedScripCode)).Select(y => y.Value).FirstOrDefault();

            BroadcastReceiver.ScripDetails scripData = new BroadcastReceiver.ScripDetails();
            scripData = MainWindowVM.UpdateScripDataFromMemory(objScripDetails);
            if (scripData != null)
            {
                if (scripData.listBestFive != null && scripData.listBestFive.Count() > 0)
                {
                    // Each side takes the opposite side's best price: a sell uses the top buy rate
                    // and a buy uses the top sell rate. A zero rate leaves the field empty.
                    if (this.SellChecked)
                    {
                        if (scripData.listBestFive[0].BuyRateL != 0)
                        {
                            this.RateOddLot = string.Format("{0}", scripData.listBestFive[0].BuyRateL / (Math.Pow(10, aSegID)));
                        }
                        else
                        {
                            this.RateOddLot = string.Empty;
                        }
                    }
                    if (this.BuyChecked)
                    {
                        if (scripData.listBestFive[0].SellRateL != 0)
                        {
                            this.RateOddLot = string.Format("{0}", scripData.listBestFive[0].SellRateL / (Math.Pow(10, aSegID)));
                        }
                        else
                        {
                            this.RateOddLot = string.Empty;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Closes the odd lot window.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void CloseWindow(object obj)
        {
            // Re-enables both buttons before hiding, so a window reopened while an order was
            // pending does not come back with disabled buttons.
            OddLotOrderEntry win = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(win);
            this.EnableButtons(true);
            if (win.Owner != null)
            {
                win.Owner.IsEnabled = true;
                win.Owner.Focus();
                win.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(win?.Name);
            win?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Odds the type changed.
        /// </summary>
        private void OddLotTypeChanged()
        {
            // clientTextChangeSW is off while this runs, so that if ClientIDTextChanged is raised
            // by the client-text writes below it skips its work. It is restored at the end.
            this.clientTextChangeSW = false;
            if (this.clientTypeChangeSW)
            {
                if (win != null)
                    win.cbxShortClientID.IsEnabled = true;
                // OWN fills the client text with "OWN", clears and locks the CP code, and locks
                // the short-client box. Any other type removes a leftover "OWN" text and unlocks
                // the CP code.
                if (this.ClientTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    if (win != null)
                        win.cbxShortClientID.IsEnabled = false;
                    this.ShortClientSelectedText = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
                    this.CpCodeText = string.Empty;
                    this.CpCodeTextEnable = false;
                }
                else
                {
                    if (this.ShortClientSelectedText == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                        this.ShortClientSelectedText = string.Empty;
                    this.CpCodeTextEnable = true;
                }
            }
            this.clientTextChangeSW = true;
        }

        /// <summary>
        /// Gets the type of the account.
        /// </summary>
        /// <param name="aSegment">A segment.</param>
        /// <param name="aCLIENT_ID">The CLIEN t_ identifier.</param>
        /// <returns></returns>
        public string GetAccountType(string aSegment, string aCLIENT_ID)
        {
            // Returns the account type for a client id in a segment. "OWN" maps to OWN. In CAS or
            // CDX, an id in ClientIDinputlst takes its type from the profiles or from the client
            // master, depending on the setting. Every other case returns CLIENT.
            string shortkeys = aCLIENT_ID;
            string typeOfAccount = string.Empty;
            if (shortkeys != CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
            {
                if ((aSegment == MarketSegments.CAS || aSegment == MarketSegments.CDX) && this.ClientIDinputlst != null && this.ClientIDinputlst.Contains(shortkeys))
                {
                    // The AllowToUpdateClientProfiling setting chooses the source. When it equals
                    // Constants.TrueString the profile collection is used, matched on short id
                    // only. Otherwise the client master is used.
                    string tempSetting = MainWindowVM.parser.GetSetting(Constants.AppSection, Constants.AllowToUpdateClientProfiling);
                    if (tempSetting != null && tempSetting == Constants.TrueString)
                    {
                        typeOfAccount = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.ShortClientId == shortkeys).FirstOrDefault().ClientType;
                    }
                    else
                    {
                        // The client master is keyed by full client id, so the key is found by
                        // scanning for a matching short id. For example, short id "AB1" stored
                        // under key "X" with type "FII" returns "FII".
                        string client_id = MasterSharedMemory.objClientMasterDict.Where(x => x.Value.ShortClientId == shortkeys).Select(x => x.Key).FirstOrDefault();
                        if (client_id != null)
                        {
                            if (MasterSharedMemory.objClientMasterDict.ContainsKey(client_id))
                                typeOfAccount = MasterSharedMemory.objClientMasterDict[client_id].ClientType;
                        }
                        else
                        {
                            // A listed id with no client master entry falls back to the window's
                            // selected type, trimmed.
                            typeOfAccount = this.ClientTypeSelected?.TrimStart().TrimEnd();
                        }
                    }
                }
                else
                {
                    // Outside CAS and CDX, or for an unlisted id, the result is CLIENT in upper
                    // case.
                    typeOfAccount = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString().ToUpper();
                }
            }
            else
            {
                typeOfAccount = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString().ToUpper();
            }

            return typeOfAccount;
        }

        /// <summary>
        /// Places a new odd lot order.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void OddLotBtnClick(object obj)
        {
            // Builds and sends a new odd-lot order. Each check clears messageData before it runs,
            // because the validators report failure by filling it through ref. A failure shows the
            // message, re-enables the button and returns. Success leaves the button disabled until
            // OnOrderResponse.
            OrderModel objOrderModel = new OrderModel();
            this.ErrorMsg = string.Empty;
            try
            {
                // An order id here means a grabbed order is loaded. That must go through the Grab
                // button, so this path stops with the ModifyRemarks message.
                if (!string.IsNullOrEmpty(this.OrderId))
                {
                    this.ErrorMsg = Constants.ModifyRemarks;
                    return;
                }
                this.OddLotbtnEnable = false;

                this.messageData = string.Empty;
                bool tempBypass = false;
                bool bypassFlag = false;
                this.messageCategory = string.Empty;
                string buySell = string.Empty;
                // Fixed settings for this path: regular order type, mode A, all-or-none off,
                // odd-lot flag on and day retention.
                string OrderType = Constants.RegularOrder;
                string mode = CommonFrontEnd.Common.Enumerations.Order.Modes.A.ToString();
                long quantity = 0;
                string allOrNone = Constants.FalseString;
                string partPro = this.CpCodeText;
                string oddLotFlag = Constants.TrueString;
                // BuyChecked decides the side, and anything else is treated as sell.
                if (this.BuyChecked == true)
                    buySell = Constants.BuyString;
                else
                    buySell = Constants.SellString;
                // The segment comes from the code. Convert.ToInt64 reads a null code as 0.
                string segmentID = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(Convert.ToInt64(this.SelectedScripCode));

                // volume and quan are the same trimmed quantity text. ModelCreation takes them as
                // separate arguments.
                string volume = this.TotalQtyOddLot?.TrimStart().TrimEnd();
                string quan = this.TotalQtyOddLot?.TrimStart().TrimEnd();
                string price = this.RateOddLot?.TrimStart().TrimEnd();
                string ClientID = this.ShortClientSelectedText.TrimStart().TrimEnd().ToUpper();
                // The account type is worked out before the validators, which check it against the
                // client id further down.
                string client_type = GetAccountType(segmentID, Convert.ToString(this.ShortClientSelectedText));
                string GTString = Constants.Day;
                this.messageData = string.Empty;
                // The checks run in a fixed order: scrip code, segment login, symbol, code against
                // symbol, side, odd-lot quantity, price, client id, client type, client type
                // against id, CP code, retention and order type. Only the first failure is shown.
                Validations.ValidateScripCode1OddLot(Convert.ToString(this.SelectedScripCode), ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateSegLoginForOrders1(Convert.ToString(this.SelectedScripCode), ref this.messageData, ref this.messageCategory, false);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateScripID1(this.SelectedScripId, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateScodeVsScripId1(Convert.ToString(this.SelectedScripCode), this.SelectedScripId, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateBuySellField1(buySell, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                // The odd-lot quantity check gets the untrimmed field, while the order itself uses
                // the trimmed text.
                Validations.ValidateOddLotQuantity(this.SelectedScripCode, this.TotalQtyOddLot, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                // The 'R' argument selects the regular-price mode of the price check, as in
                // OddLotRateChange and GrabBtnClick.
                Validations.ValidatePrice1(Convert.ToString(this.SelectedScripCode), price, ref this.messageData, ref this.messageCategory, 'R');
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateClientID1(ClientID, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateClientType1(client_type, ClientID, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateClientTypeVsClientIDBusiness(ClientID, client_type, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                // ValidateCPCode1 may rewrite client_type and partPro through ref. A message
                // starting with CpCodeMandatoryValidation is never shown. If the returned flag is
                // true the order goes on, and if not it stops silently with the button re-enabled.
                bool isCPCodeMandatory = Validations.ValidateCPCode1(Convert.ToString(this.SelectedScripCode), ref client_type, MarketSegments.CMX, ref partPro, ref this.messageData, ref this.messageCategory, ExchangeSegments.CM.ToString());
                if (this.messageData != string.Empty)
                {
                    if (this.messageData.StartsWith(Constants.CpCodeMandatoryValidation))
                    {
                        if (isCPCodeMandatory)
                        {
                            this.ErrorMsg = string.Empty;
                        }
                        else
                        {
                            this.ErrorMsg = string.Empty;
                            this.OddLotbtnEnable = true;
                            return;
                        }
                    }
                    else
                    {
                        this.ErrorMsg = this.messageData;
                        this.OddLotbtnEnable = true;
                        return;
                    }
                }
                this.messageData = string.Empty;
                Validations.ValidateRetention1(OrderType, GTString, ref this.messageData, ref this.messageCategory, 'N');
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateOrderType1(OrderType, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }

                // Fills objOrderModel from the validated strings and flags. The fields set after
                // this line override what it produced.
                CommonFrontEnd.Common.CommonFunctions.ModelCreation(Convert.ToString(this.SelectedScripCode), this.SelectedScripId, segmentID, buySell, volume, quan, price, allOrNone, client_type, ClientID, OrderType, GTString, partPro, bypassFlag, tempBypass, oddLotFlag, mode, ref objOrderModel);
                this.messageData = string.Empty;
                this.ErrorMsg = string.Empty;
                // The check is given the scrip code, as in the grab path.
                Validations.ValidateClientTypeBussinessValidation(Convert.ToString(this.SelectedScripCode), ClientID, client_type, ref this.messageData, ref this.messageCategory);
                // Only the Confirmation category leads to a yes/no prompt, and No stops the order.
                // Messages of any other category do not stop it.
                if (this.messageData != string.Empty)
                {
                    if (this.messageCategory == CommonFrontEnd.Common.Enumerations.Order.MessageCategories.Confirmation)
                    {
                        this.messageData += StringMessageConstants.ConfirmOrder;
                        MessageBoxResult dummy = MessageBox.Show(this.messageData, Constants.Confirmation, MessageBoxButton.YesNo, MessageBoxImage.Warning);
                        if (MessageBoxResult.No == dummy)
                        {
                            this.OddLotbtnEnable = true;
                            return;
                        }
                    }
                }
                //added for checking trader entitlement based on ScreenIdentifier
                this.messageData = string.Empty;
                // Entitlement is checked for the odd-lot screen identifier. A failure shows the
                // returned message.
                bool EntitlementFlag = Validations.TraderEntitlementValidations(objOrderModel, ref this.messageData, Constants.OddLotOrderEntry);
                if (!EntitlementFlag)
                {
                    this.ErrorMsg = this.messageData;
                    this.OddLotbtnEnable = true;
                    return;
                }
                objOrderModel.ScreenId = 12;
                // The ASM/GSM check applies only to the CAS segment. A false result stops the
                // order without writing ErrorMsg here.
                if (objOrderModel?.Segment == MarketSegments.CAS)
                {
                    bool ValidationFlag = Validations.ValidateASMGSM1(objOrderModel.ScripCode, objOrderModel.Segment, Constants.OddLotOrderEntry, ref this.messageCategory);
                    if (!ValidationFlag)
                    {
                        this.OddLotbtnEnable = true;
                        return;
                    }
                }
                this.messageData = string.Empty;
                // The Enquiry category asks yes/no and lets the order go on when the answer is
                // Yes. Any other failing category shows an error box and stops. This branch
                // re-enables both buttons, not only this one.
                bool validationflag = Validations.OrderSettingValidationForQtyAndValue(objOrderModel, ref this.messageData, ref this.messageCategory);
                if (!validationflag)
                {
                    if (this.messageCategory == CommonFrontEnd.Common.Enumerations.Order.MessageCategories.Enquiry)
                    {
                        this.messageData += StringMessageConstants.AddOrder;
                        MessageBoxResult dummy = MessageBox.Show(this.messageData, Constants.Confirmation, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == dummy)
                        {
                            this.OddLotbtnEnable = true;
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(this.messageData, Constants.Alert, MessageBoxButton.OK, MessageBoxImage.Error);
                        this.EnableButtons(true);
                        return;
                    }
                }
                this.messageData = string.Empty;
                // Short-client limit check with the same Enquiry and error pattern as the quantity
                // and value check.
                bool validate = Validations.OrderSettingValidationForShirtClientLimit(objOrderModel, ref this.messageData, ref this.messageCategory);
                if (!validate)
                {
                    if (this.messageCategory == CommonFrontEnd.Common.Enumerations.Order.MessageCategories.Enquiry)
                    {
                        this.messageData += StringMessageConstants.AddOrder;
                        MessageBoxResult dialogResult = MessageBox.Show(this.messageData, Constants.Confirmation, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == dialogResult)
                        {
                            this.OddLotbtnEnable = true;
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(this.messageData, Constants.Alert, MessageBoxButton.OK, MessageBoxImage.Error);
                        this.OddLotbtnEnable = true;
                        return;
                    }
                }
                // A non-empty result from SetCompleteClientID becomes the client id. Otherwise the
                // typed id is used, trimmed and upper-cased.
                string MessageforAlert = CommonFunctions.SetCompleteClientID(ShortClientSelectedText);
                if (!string.IsNullOrEmpty(MessageforAlert))
                    objOrderModel.ClientId = MessageforAlert;
                else
                    objOrderModel.ClientId = ShortClientSelectedText.TrimStart().TrimEnd().ToUpper();
                objOrderModel.ScreenId = 12;
                // These fields are set after ModelCreation and override its values. OddLotAUDCode
                // is set to Constants.OrderFromGrab.
                objOrderModel.Mode = (short)Modes.ADD;
                objOrderModel.Group = CommonFrontEnd.Common.CommonFunctions.GetGroupName(objOrderModel.ScripCode, ExchangeSegments.CM.ToString(), objOrderModel.Segment);
                objOrderModel.OrderType = Constants.RegularOrder;
                objOrderModel.OddLotAUDCode = Constants.OrderFromGrab;
                // Keeps a copy of what was sent, before the request leaves.
                SentOrderScripCode = objOrderModel.ScripCode.ToString();
                SentOrderScripID = objOrderModel.ScripCodeID;
                SentOrderBuyOrSell = objOrderModel.BuySellIndicator;
                SentOrderQty = objOrderModel.OriginalQty;
                SentOrderPrice = objOrderModel.Price;
                SentOrderClientID = objOrderModel.ClientId;
                // This status text stays in ErrorMsg until OnOrderResponse replaces it with the
                // order status.
                this.ErrorMsg = StringMessageConstants.OrderESP;
                // The request goes out with the AddOrder strategy. The reply comes back through
                // OrderProcessor.OnOrderResponse, which re-enables the buttons.
                OrderRequestProcessor odRq = new OrderRequestProcessor(new AddOrder());
                odRq.ProcessRequest(objOrderModel);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.DASH);
            }
        }

        /// <summary>
        /// Places the order for a grabbed odd lot order.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void GrabBtnClick(object obj)
        {
            // Without a grabbed order id, this path shows OddLotpriceval and re-enables the
            // button. With one, it sends an add order flagged as a grab for that id.
            if (!string.IsNullOrEmpty(this.OrderId))
            {
                this.messageData = string.Empty;
                // These checks run before the button is disabled, so a failure here leaves the
                // button as it was. It is a shorter list than the Odd Lot path's and has no
                // segment login check.
                Validations.ValidateScripCode1OddLot(Convert.ToString(this.SelectedScripCode), ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateScripID1(this.SelectedScripId, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateScodeVsScripId1(Convert.ToString(this.SelectedScripCode), this.SelectedScripId, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    return;
                }
                // The indicator is set to the buy or sell string from the checked side before it
                // is validated. It stays unchanged if neither side is checked.
                if (this.BuyChecked)
                    this.OrderBuySellIndicator = Constants.BuyString;
                else if (this.SellChecked)
                    this.OrderBuySellIndicator = Constants.SellString;
                this.messageData = string.Empty;
                Validations.ValidateBuySellField1(this.OrderBuySellIndicator, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidatePrice1(Convert.ToString(this.SelectedScripCode), this.RateOddLot, ref this.messageData, ref this.messageCategory, 'R');
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    return;
                }
                this.messageData = string.Empty;
                Validations.ValidateClientID1(this.ShortClientSelectedText, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    return;
                }
                this.messageData = string.Empty;
                // The odd-lot quantity check runs last, after the client id check.
                Validations.ValidateOddLotQuantity(this.SelectedScripCode, this.TotalQtyOddLot, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    this.ErrorMsg = this.messageData;
                    return;
                }
                // From here each failure re-enables the button itself, and success leaves it
                // disabled until the order response.
                this.GrabbtnEnable = false;

                OrderModel objOrderModel = new OrderModel();
                objOrderModel.GrabOrder = true;
                objOrderModel.Mode = (short)Modes.ADD;
                objOrderModel.OrderType = Constants.RegularOrder;
                objOrderModel.OrderId = this.OrderId;
                // The rupee rate is scaled by 100 into an integer price, so "12.5" becomes 1250.
                // Convert.ToInt64 rounds to the nearest whole number instead of truncating, which
                // absorbs small binary errors such as 1234.9999.
                objOrderModel.Price = Convert.ToInt64(Convert.ToDouble(this.RateOddLot) * 100);
                objOrderModel.OriginalQty = Convert.ToInt32(this.TotalQtyOddLot);
                if (!string.IsNullOrEmpty(this.SelectedScripCode))
                {
                    // The segment here comes from the order's scrip code and is passed on to
                    // GetAccountType.
                    objOrderModel.ScripCode = Convert.ToInt64(this.SelectedScripCode);
                    objOrderModel.Segment = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(objOrderModel.ScripCode);
                }
                else
                    return;
                // GrabAction and BuySellIndicator both take the checked side, with buy tested
                // first.
                if (this.BuyChecked)
                {
                    objOrderModel.GrabAction = Constants.BuyString;
                    objOrderModel.BuySellIndicator = Constants.BuyString;
                }
                else if (this.SellChecked)
                {
                    objOrderModel.GrabAction = Constants.SellString;
                    objOrderModel.BuySellIndicator = Constants.SellString;
                }
                // Same rule as the Odd Lot path: a non-empty full client id is used, otherwise the
                // typed id trimmed and upper-cased.
                string MessageforAlert = CommonFrontEnd.Common.CommonFunctions.SetCompleteClientID(ShortClientSelectedText);
                if (!string.IsNullOrEmpty(MessageforAlert))
                    objOrderModel.ClientId = MessageforAlert;
                else
                    objOrderModel.ClientId = ShortClientSelectedText.TrimStart().TrimEnd().ToUpper();
                string partPro = this.CpCodeText;
                string client_type = GetAccountType(objOrderModel.Segment, Convert.ToString(this.ShortClientSelectedText));
                this.messageData = string.Empty;
                // CP code check with the same silent handling of the mandatory message as in
                // OddLotBtnClick. client_type and partPro may come back changed.
                bool isCPCodeMandatory = Validations.ValidateCPCode1(Convert.ToString(this.SelectedScripCode), ref client_type, MarketSegments.CMX, ref partPro, ref this.messageData, ref this.messageCategory, ExchangeSegments.CM.ToString());
                if (this.messageData != string.Empty)
                {
                    if (this.messageData.StartsWith(Constants.CpCodeMandatoryValidation))
                    {
                        if (isCPCodeMandatory)
                        {
                            this.ErrorMsg = string.Empty;
                        }
                        else
                        {
                            this.ErrorMsg = string.Empty;
                            this.GrabbtnEnable = true;
                            return;
                        }
                    }
                    else
                    {
                        this.ErrorMsg = this.messageData;
                        this.GrabbtnEnable = true;
                        return;
                    }
                }

                // Takes the client type and participant code as the CP code validator left them.
                objOrderModel.ClientType = client_type;
                objOrderModel.ParticipantCode = partPro;
                this.messageData = string.Empty;
                this.ErrorMsg = string.Empty;
                // Business check on the model's own scrip code, client id and type. Only the
                // Confirmation category prompts, and No stops the order.
                Validations.ValidateClientTypeBussinessValidation(Convert.ToString(objOrderModel.ScripCode), objOrderModel.ClientId, objOrderModel.ClientType, ref this.messageData, ref this.messageCategory);
                if (this.messageData != string.Empty)
                {
                    if (this.messageCategory == CommonFrontEnd.Common.Enumerations.Order.MessageCategories.Confirmation)
                    {
                        this.messageData += StringMessageConstants.ConfirmOrder;
                        MessageBoxResult dummy = MessageBox.Show(this.messageData, Constants.Confirmation, MessageBoxButton.YesNo, MessageBoxImage.Warning);
                        if (MessageBoxResult.No == dummy)
                        {
                            this.GrabbtnEnable = true;
                            return;
                        }
                    }
                }

                //added for checking trader entitlement based on ScreenIdentifier
                this.messageData = string.Empty;
                // An entitlement failure shows the message and re-enables both buttons.
                bool EntitlementFlag = Validations.TraderEntitlementValidations(objOrderModel, ref this.messageData, Constants.OddLotOrderEntry);
                if (!EntitlementFlag)
                {
                    this.ErrorMsg = this.messageData;
                    this.EnableButtons(true);
                    return;
                }

                // For CAS the ASM/GSM check runs, and a false result re-enables both buttons and
                // stops.
                if (objOrderModel?.Segment == MarketSegments.CAS)
                {
                    bool ValidationFlag = Validations.ValidateASMGSM1(objOrderModel.ScripCode, objOrderModel.Segment, Constants.OddLotOrderEntry, ref this.messageCategory);
                    if (!ValidationFlag)
                    {
                        this.GrabbtnEnable = true;
                        OddLotbtnEnable = true;
                        return;
                    }
                }
                this.messageData = string.Empty;
                // The Enquiry category asks and goes on when the answer is Yes. Any other failing
                // category shows an error box, re-enables the grab button and stops.
                bool validationflag = Validations.OrderSettingValidationForQtyAndValue(objOrderModel, ref this.messageData, ref this.messageCategory);
                if (!validationflag)
                {
                    if (this.messageCategory == CommonFrontEnd.Common.Enumerations.Order.MessageCategories.Enquiry)
                    {
                        this.messageData += StringMessageConstants.AddOrder;
                        MessageBoxResult dummy = MessageBox.Show(this.messageData, Constants.Confirmation, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == dummy)
                        {
                            this.GrabbtnEnable = true;
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(this.messageData, Constants.Alert, MessageBoxButton.OK, MessageBoxImage.Error);
                        this.GrabbtnEnable = true;
                        return;
                    }
                }
                this.messageData = string.Empty;
                // Short-client limit check with the same handling as the quantity and value check
                // above.
                bool validate = Validations.OrderSettingValidationForShirtClientLimit(objOrderModel, ref this.messageData, ref this.messageCategory);
                if (!validate)
                {
                    if (this.messageCategory == CommonFrontEnd.Common.Enumerations.Order.MessageCategories.Enquiry)
                    {
                        this.messageData += StringMessageConstants.AddOrder;
                        MessageBoxResult dialogResult = MessageBox.Show(this.messageData, Constants.Confirmation, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == dialogResult)
                        {
                            this.GrabbtnEnable = true;
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(this.messageData, Constants.Alert, MessageBoxButton.OK, MessageBoxImage.Error);
                        this.GrabbtnEnable = true;
                        return;
                    }
                }
                // Marks the order as coming from a grab and gives it the screen id and group
                // before the copy of the sent values is taken.
                objOrderModel.OrderAction = Constants.OrderFromGrab;
                objOrderModel.ScreenId = 12;
                objOrderModel.Group = CommonFrontEnd.Common.CommonFunctions.GetGroupName(objOrderModel.ScripCode, ExchangeSegments.CM.ToString(), objOrderModel.Segment);
                SentOrderScripCode = objOrderModel.ScripCode.ToString();
                SentOrderScripID = objOrderModel.ScripCodeID;
                SentOrderBuyOrSell = objOrderModel.BuySellIndicator;
                SentOrderQty = objOrderModel.OriginalQty;
                SentOrderPrice = objOrderModel.Price;
                SentOrderClientID = objOrderModel.ClientId;
                this.ErrorMsg = StringMessageConstants.OrderESP;
                // The AddOrder strategy is used here too. The grab is carried by GrabOrder,
                // GrabAction, OrderId and OrderAction on the model.
                OrderRequestProcessor odRq = new OrderRequestProcessor(new AddOrder());
                odRq.ProcessRequest(objOrderModel);
                // GrabOrder is set back to false on the model once ProcessRequest has returned.
                objOrderModel.GrabOrder = false;
            }
            else
            {
                this.ErrorMsg = Constants.OddLotpriceval;
                this.GrabbtnEnable = true;
            }
        }

        /// <summary>
        /// Guidelineses the click function.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void GuidelinesClickFunction(object obj)
        {
            // Reuses an open help window or makes a new one and gives it the odd-lot window as
            // owner. Both windows are removed from the registry and added again, so each is
            // registered once.
            HelpGuidelines win = Application.Current.Windows.OfType<HelpGuidelines>().FirstOrDefault();
            OddLotOrderEntry parent = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();
            if (parent != null)
            {
                CommonFunctions.RemoveFromWindowsDict(parent?.Name);
                CommonFunctions.AddInWindowsDict(parent);
            }
            if (win != null)
            {
                if (parent != null)
                    win.Owner = parent;
                CommonFunctions.GetWindowsLocation(win);
                win.Show();
                win.Focus();
            }
            else
            {
                // A new help window gets its saved position before it is shown.
                win = new HelpGuidelines();
                win.Owner = parent;
                CommonFunctions.GetWindowsLocation(win);
                win.Activate();
                win.Show();
            }
            CommonFunctions.RemoveFromWindowsDict(win?.Name);
            CommonFunctions.AddInWindowsDict(win);

        }

        /// <summary>
        /// Loads the user configuration values.
        /// </summary>
        public void LoadUserConfigurationValues()
        {
            // Starts from an empty list, so a missing or empty source gives an empty list instead
            // of a stale one. The setting picks the source, and the ids are sorted by short id, so
            // "C2" and "A1" become ["A1","C2"]. Duplicates are kept.
            this.ClientIDinputlst = new List<string>();
            string tempSetting = MainWindowVM.parser.GetSetting(Constants.AppSection, Constants.AllowToUpdateClientProfiling);
            if (tempSetting != null && tempSetting == Constants.TrueString)
            {
                if (ClientProfilingVM.GetInstance.ObjClientCollection != null && ClientProfilingVM.GetInstance.ObjClientCollection.Count > 0)
                    this.ClientIDinputlst = ClientProfilingVM.GetInstance.ObjClientCollection.OrderBy(x => x.ShortClientId).Select(x => x.ShortClientId).ToList();
            }
            else
            {
                if (MasterSharedMemory.objClientMasterDict != null && MasterSharedMemory.objClientMasterDict.Count > 0)
                    this.ClientIDinputlst = MasterSharedMemory.objClientMasterDict.OrderBy(x => x.Value.ShortClientId).Select(x => x.Value.ShortClientId).ToList();
            }
        }

        /// <summary>
        /// Handles the order response.
        /// </summary>
        /// <param name="objData">The object data.</param>
        /// <param name="segId">The segment identifier.</param>
        private void OnOrderResponse(object objData, string segId)
        {
            try
            {
                // Only responses tagged with the OddLot window name are handled. The payload is
                // matched by its runtime type name against Constants.strOrderModel.
                if (!string.IsNullOrEmpty(segId) && segId == CommonFrontEnd.Common.Enumerations.WindowName.OddLot.ToString())
                {
                    if (objData != null)
                    {
                        if (objData.GetType().Name == Constants.strOrderModel)
                        {
                            OrderModel orderModel = new OrderModel();
                            orderModel = objData as OrderModel;
                            // Batch orders are ignored. For a single order, reply code 0 clears
                            // the entry fields. Any reply then shows its status, moves focus to
                            // the quantity box, re-enables both buttons and reloads the limit
                            // header for the order's segment.
                            if (!orderModel.IsBatchOrder)
                            {
                                if (orderModel.ReplyCode == 0)
                                {
                                    this.ClearValues();
                                }
                                this.ErrorMsg = orderModel.OrdStatus?.ToString();
                                this.SetFocusFunction();
                                this.EnableButtons(true);
                                int missedSeg = CommonFunctions.GetSegmentFromScripCode(orderModel.ScripCode);
                                // The segment number from the scrip code picks which limit slot
                                // LoadTraderLimit reads.
                                this.LoadTraderLimit(missedSeg, false);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.DASH);
            }
        }

        /// <summary>
        /// Loads the trader limit.
        /// </summary>
        /// <param name="missedSeg">The missed seg.</param>
        /// <param name="isTop">The is top.</param>
        /// <returns></returns>
        public string LoadTraderLimit(int missedSeg, bool isTop)
        {
            // Segment numbers map to limit menus and slots: 1 and 2 read slot 0, 3 reads slot 2,
            // and 4 and 5 read slot 3. Any other number shows the dashed placeholder. A null limit
            // table leaves the header as it was. The header is returned as well as set.
            switch (missedSeg)
            {
                case 1:
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null)
                        HeaderTitle = CommonFunctions.GetTraderLimit((int)LimitMenus.ZALVITRO_CASH, CommonFrontEnd.SharedMemories.Limit.g_Limit[0], Constants.RegularOrder, HeaderTitle, isTop);
                    break;
                case 2:
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null)
                        HeaderTitle = CommonFunctions.GetTraderLimit((int)LimitMenus.NSE_CASH, CommonFrontEnd.SharedMemories.Limit.g_Limit[0], Constants.RegularOrder, HeaderTitle, isTop);
                    break;
                case 3:
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null)
                        HeaderTitle = CommonFunctions.GetTraderLimit((int)LimitMenus.NSE_CDS, CommonFrontEnd.SharedMemories.Limit.g_Limit[2], Constants.RegularOrder, HeaderTitle, isTop);
                    break;
                case 4:
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null)
                        HeaderTitle = CommonFunctions.GetTraderLimit((int)LimitMenus.ZALVITRO_CDS, CommonFrontEnd.SharedMemories.Limit.g_Limit[3], Constants.RegularOrder, HeaderTitle, isTop);
                    break;
                case 5:
                    if (CommonFrontEnd.SharedMemories.Limit.g_Limit != null)
                        HeaderTitle = CommonFunctions.GetTraderLimit((int)LimitMenus.MCX_CDS, CommonFrontEnd.SharedMemories.Limit.g_Limit[3], Constants.RegularOrder, HeaderTitle, isTop);
                    break;
                default:
                    this.HeaderTitle = "B: ---- | S: ----";
                    break;
            }
            return HeaderTitle;
        }

        /// <summary>
        /// Enables or disables the order buttons.
        /// </summary>
        /// <param name="enable">if set to <c>true</c> [enable].</param>
        public void EnableButtons(bool enable)
        {
            // Sets both order buttons together. Used after responses, on close, and where a
            // failure should free both buttons.
            this.GrabbtnEnable = enable;
            this.OddLotbtnEnable = enable;
        }

        /// <summary>
        /// Sets the focus function.
        /// </summary>
        private void SetFocusFunction()
        {
            // Moves focus to the quantity box of the first open entry window after each response.
            OddLotOrderEntry win = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();
            win.txtTotalQty.Focus();
        }

        /// <summary>
        /// Odds the rate change.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void OddLotRateChange(object obj)
        {
            // win is looked up again if it is unset. A null code shows the ScripCode message, and
            // a code of 0 or less returns quietly. The local messageData and messageCategory hide
            // the fields, so this check does not disturb an order in progress.
            if (win == null)
                win = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();
            long scripCode = 0;
            string messageData = string.Empty;
            string messageCategory = string.Empty;
            if (this.SelectedScripCode != null)
            {
                if (!(Convert.ToInt64(SelectedScripCode) > 0))
                    return;
                scripCode = Convert.ToInt64(SelectedScripCode);
            }
            else
            {
                this.ErrorMsg = StringMessageConstants.ScripCode;
                return;
            }
            // Acts only while the rate box has focus. An invalid current rate shows the validator
            // message and does not step. A valid one moves one step up or down through
            // RateKeyFunction, according to the command parameter.
            if (win.txtRate.IsFocused)
            {
                Validations.ValidatePrice1(Convert.ToString(scripCode), win.txtRate.Text, ref messageData, ref messageCategory, 'R');
                if (messageData != string.Empty)
                {
                    this.ErrorMsg = messageData;
                }
                else
                {
                    if (Convert.ToString(obj) == Constants.UpKeyValueChange)
                    {
                        win.txtRate.Text = CommonFrontEnd.Common.CommonFunctions.RateKeyFunction(win.txtRate.Text, scripCode, Constants.UpKeyValueChange);
                    }
                    else if (Convert.ToString(obj) == Constants.DownKeyValueChange)
                    {
                        win.txtRate.Text = CommonFrontEnd.Common.CommonFunctions.RateKeyFunction(win.txtRate.Text, scripCode, Constants.DownKeyValueChange);
                    }
                }
            }
        }

        /// <summary>
        /// Odds the quantity change.
        /// </summary>
        /// <param name="obj">The object.</param>
        private void OddLotQtyChange(object obj)
        {
            // Steps the quantity by the scrip's market lot. Text that does not parse is taken as
            // 0, so Up from an empty box gives one lot.
            if (win == null)
                win = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();
            long scripCode = 0;
            string messageData = Constants.InstrumentNameFormat;
            int lotsize = 0;
            long tempQty = 0;
            this.ErrorMsg = string.Empty;
            long.TryParse(win.txtTotalQty.Text, out tempQty);
            if (this.SelectedScripCode != null)
            {
                if (!(Convert.ToInt64(SelectedScripCode) > 0))
                    return;
                scripCode = Convert.ToInt64(SelectedScripCode);
            }
            else
            {
                this.ErrorMsg = StringMessageConstants.ScripCode;
                return;
            }

            // Example with lot 1: a quantity of 7 goes to 8 on Up and 6 on Down. Down from 1
            // reaches 0, which is reset to one lot. With lot 50, Down from 30 gives -20, which
            // also becomes 50.
            lotsize = MasterSharedMemory.objScripMasterDictAll[scripCode].MarketLot;
            if (Convert.ToString(obj) == Constants.UpKeyValueChange)
            {
                tempQty += lotsize;
            }
            else if (Convert.ToString(obj) == Constants.DownKeyValueChange)
            {
                tempQty -= lotsize;
                if (!(tempQty > 0))
                {
                    tempQty = lotsize;
                }
            }
            win.txtTotalQty.Text = Convert.ToString(tempQty);
        }

        /// <summary>
        /// It used to refresh the fields
        /// </summary>
        public void ClearValues()
        {
            // Client id, type and CP code are cleared only when the short-client check reads
            // "False". Setting the type to CLIENT runs OddLotTypeChanged. Order fields are cleared
            // every time.
            if (this.ShortClientIDCheck == bool.FalseString)
            {
                this.ShortClientSelectedText = string.Empty;
                this.ClientTypeSelected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
                this.CpCodeText = string.Empty;
            }
            this.ErrorMsg = string.Empty;
            this.TotalQtyOddLot = string.Empty;
            this.OrderBuySellIndicator = string.Empty;
            this.RateOddLot = string.Empty;
            this.OrderId = string.Empty;
        }

        /// <summary>
        /// Backing field for IsViewReply.
        /// </summary>
        private bool isViewReply;
        /// <summary>
        /// Whether the window shows the reply to its last order (set when the order processor
        /// refuses the order before it is sent and leaves its reason in ErrorMsg).
        /// </summary>
        public bool IsViewReply
        {
            get { return this.isViewReply; }
            set { this.isViewReply = value; this.NotifyPropertyChanged(nameof(this.IsViewReply)); }
        }

        /// <summary>
        /// Clears the order being entered; with clearReply also the reply to the last order, so
        /// the window opens empty next time.
        /// </summary>
        public void ResetOrderingInfo(bool clearReply)
        {
            // ClearValues already blanks ErrorMsg, so the clearReply branch adds only the reset of
            // IsViewReply.
            this.ClearValues();
            if (clearReply)
            {
                this.IsViewReply = false;
                this.ErrorMsg = string.Empty;
            }
        }

        /// <summary>
        /// Takes the scrip of the order grabbed in the grab window; the grab window has already
        /// set the side, order id, rate and quantity of the order to match. A grabbed order handed
        /// over as the parameter gives its own id, rate and quantity.
        /// </summary>
        public void SetOrderDetails(object grabbedOrder)
        {
            // The grab window's code is taken when it is non-empty and differs. That runs the sync
            // chain, which ends in ClearValues, so the order values are set after it. A parameter
            // that is not an OrderModel leaves id, quantity and rate as the chain left them.
            GrabOddLotOrderEntryVM grab = GrabOddLotOrderEntryVM.GetInsatance;
            if (!string.IsNullOrEmpty(grab.SelectedScripCode) && this.SelectedScripCode != grab.SelectedScripCode)
                this.SelectedScripCode = grab.SelectedScripCode;
            OrderModel order = grabbedOrder as OrderModel;
            if (order != null)
            {
                this.OrderId = order.OrderId;
                // The pending quantity is used rather than the original quantity, and the integer
                // price is converted to a rupee rate with 2 decimals.
                this.TotalQtyOddLot = order.PendingQuantity.ToString();
                this.RateOddLot = CommonFunctions.GetRatePaiseToRupee((double)order.Price, 2);
            }
            this.IsViewReply = false;
            this.ErrorMsg = string.Empty;
        }
    }
}
