/*
 * Shows one security's price depth from two exchanges, ZALVITRO and NSE, merged into one bid
 * ladder and one ask ladder. Key handlers turn a contract selection into a key and pass it through
 * SetKey to StartTask, which finds the security and its counterpart on the other exchange, stores
 * both keys, and calls FetchDataFromServer to reset each side and request a snapshot through the
 * MDI form by reflection. ResponseArrived parses snapshots and moves streaming from the previous
 * keys to the current ones, while UpdateData patches streamed records in place. Both paths end in
 * ShowFinalData, which merges, sorts, trims and recomputes totals, percentages and VWAPs.
 */
#pragma warning disable 1591

namespace CommonFrontEnd.ViewModel.ConsolidatedMBP
{
    using CommonDialog;
    using CommonFrontEnd.Common;
    using Infrastructure;
    using CommonFrontEnd.Model.ConsolidatedMBP;
    using CommonFrontEnd.View.ConsolidatedMBP;
    using CommonFrontEnd.View.UserControls;
    using HTTPRequestHelper;
    using RecordSplitter;
    using SocketConnection;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.Data;
    using System.Diagnostics;
    using System.Linq;
    using System.Threading;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Input;
    using Utilities;
    using Form = System.Windows.Forms.Form;

    /// <summary>
    /// This class is the ViewModel of the ConsolidatedMBP view.
    /// 
    /// This is the overall ViewModel for the ConsolidatedMBP View. 
    /// All the Controls in the View bind to this ViewModel. 
    /// This ViewModel has other ViewModels of the Controls contained in the View.
    /// </summary>    
    public class ConsolidatedMBPVM : INotifyPropertyChanged
    {
        /// <summary>
        /// object of the launchpad class of the common front end to use its properties and methods
        /// </summary>
        public Launchpad launchpad;

        /// <summary>
        /// To store the exchnage name/ID
        /// </summary>
        public static Utilities.UtilitiesHelper.UtilityEMS mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance;

        /// <summary>
        /// To search the scripts
        /// </summary>
        public Utilities.UtilitiesHelper.UtilityScript mobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance;

        /// <summary>
        /// Definition of the delegate for Category Change
        /// </summary>
        /// <param name="lstrCatChnged">Category Changed value</param>
        public delegate void del_CatChanged(string lstrCatChnged);

        /// <summary>
        /// Delegate For Setting Key to Marqeue in Task
        /// </summary>
        /// <param name="pstrExchangeId">Exchange Id</param>
        /// <param name="pstrMarketId">Market Id</param>
        /// <param name="pstrToken">token Id</param>
        public delegate void del_SetKeyInATask(string pstrExchangeId, string pstrMarketId, string pstrToken);

        /// <summary>
        /// This variables stores the title of the ConsolidatedMBP window
        /// </summary>
        private string mstrWindowTitle;

        /// <summary>
        /// This list stores all the Exchanges in the collection
        /// </summary>
        private ObservableCollection<string> mstrObjExchangeCollection = new ObservableCollection<string>();

        /// <summary>
        /// This strings stores the selected Exchange
        /// </summary>
        private string mstrSelectedExchange;

        /// <summary>
        /// This list stores all the Markets in the collection
        /// </summary>
        private ObservableCollection<string> mstrObjMarketCollection = new ObservableCollection<string>();

        /// <summary>
        /// To store the selected Market
        /// </summary>
        private string mstrSelectedMarket;

        /// <summary>
        /// property to close window
        /// </summary>
        private RelayCommand mdComCloseWindowsOnEscape;

        /// <summary>
        /// Button pointer
        /// </summary>
        private RelayCommand btnBuyClickCommand;

        /// <summary>
        /// Button pointer
        /// </summary>
        private RelayCommand btnSellClickCommand;

        /// <summary>
        /// Button pointer
        /// </summary>
        private RelayCommand btnColorSettingsClickCommand;

        /// <summary>
        /// This variables stores the token of the consolidated MBP window
        /// </summary>
        private static string mstrToken;

        /// <summary>
        /// Variable that holds the selected Catogary in the SACBP
        /// </summary>
        private DervContractSelector objDerContractSelector;

        /// <summary>
        /// Variable that holds the selected Catogary in the SACBP
        /// </summary>
        private EQContractSelector objEQContractSelector;

        /// <summary>
        /// Variable for storeing category Changed value
        /// </summary>
        private string strCatgrychngd;

        /// <summary>
        /// Definition of the Category Change event
        /// </summary>
        public event del_CatChanged CatChanged;

        /// <summary>
        /// This vairable stores the selected Exchange in the ConsolidatedMBP view
        /// </summary>
        private static string mstrExchange;

        /// <summary>
        /// This vairable stores the selected Market in the ConsolidatedMBP view
        /// </summary>
        private static string mstrMarket;

        /// <summary>
        /// This variables stores the token of the consolidated MBP window
        /// </summary>
        public string TokenString;

        /// <summary>
        /// Store selected Exchange.
        /// </summary>
        private string strEXChngd;

        /// <summary>
        /// store selected Market.
        /// </summary>
        private string strMKTChngd;

        /// <summary>
        /// Contains Combined Key for Buy and Sell Data
        /// </summary>
        private string mstrCombinedKey;

        /// <summary>
        /// Contains ZALVITRO - Exchange ID, Market Id and Token Information
        /// </summary>
        private string mstrZALVITROKey;

        /// <summary>
        /// Contains pZALVITRO - Exchange ID, Market Id and Token Information 
        /// </summary>
        private string pmstrZALVITROKey;

        /// <summary>
        /// Contains NSE - Exchange ID, Market Id and Token Information 
        /// </summary>
        private string mstrNSEKey;

        /// <summary>
        /// Contains pNSE - Exchange ID, Market Id and Token Information 
        /// </summary>
        private string pmstrNSEKey;

        /// <summary>
        /// Stores ZALVITRO Scripts for ToolTip
        /// </summary>
        private string mstrZALVITROTitle;

        /// <summary>
        /// Stores NSE Scripts for ToolTip
        /// </summary>
        private string mstrNSETitle;

        /// <summary>
        /// Collection of Bids
        /// </summary>
        private List<BidModel> ObjAllBidsCollectionZALVITRO = new List<BidModel>();

        /// <summary>
        /// Collection of Bids
        /// </summary>
        private List<BidModel> ObjAllBidsCollectionNSE = new List<BidModel>();

        /// <summary>
        /// Collection of Asks
        /// </summary>
        private List<AskModel> ObjAllAsksCollectionZALVITRO = new List<AskModel>();

        /// <summary>
        /// Collection of Asks
        /// </summary>
        private List<AskModel> ObjAllAsksCollectionNSE = new List<AskModel>();

        /// <summary>
        /// Holds the value of the required depth, ex. 5,10... and display   
        /// </summary>
        private int intRequiredDepth = 10;

        /// <summary>
        /// Holds the BEST BID collection
        /// </summary>
        private ObservableCollection<BidModel> objBidsCollection = new ObservableCollection<BidModel>();

        /// <summary>
        /// Holds the BEST ASK collection
        /// </summary>
        private ObservableCollection<AskModel> objAsksCollection = new ObservableCollection<AskModel>();

        /// <summary>
        /// Contains Custom Depth required ex:5,10 which to display
        /// </summary>
        public int RECORD_POSITION_SERVLETCALL = 5;

        /// <summary>
        /// Contains displacement for Calling servlet
        /// </summary>
        public int DISPLACEMENT_SERVLETCALL = 0;

        /// <summary>
        /// Contains Record position for Update
        /// </summary>
        public int RECORD_POSITION_UPDATE = 2;

        /// <summary>
        /// Contains displacement for Update
        /// </summary>
        public int DISPLACEMENT_UPDATE = 6;

        /// <summary>
        /// Stores The Quantity of BID ZALVITRO side
        /// </summary>        
        private long mlngZALVITROTotalBidQuantity;

        /// <summary>
        /// Stores The Percentage of BID ZALVITRO side
        /// </summary>
        private string mstrZALVITROTotalBidPercentage;

        /// <summary>
        /// Stores The Quantity of BID NSE side
        /// </summary>
        private long mlngNSETotalBidQuantity;

        /// <summary>
        /// Stores The Percentage of BID NSE side
        /// </summary>
        private string mstrNSETotalBidPercentage;

        /// <summary>
        /// Stores The Quantity of Ask ZALVITRO side
        /// </summary>
        private long mlngZALVITROTotalAskQuantity;

        /// <summary>
        /// Stores The Percentage of ASK ZALVITRO side
        /// </summary>
        private string mstrZALVITROTotalAskPercentage;

        /// <summary>
        /// Stores The Quantity of ASK NSE side
        /// </summary>
        private long mlngNSETotalAskQuantity;

        /// <summary>
        /// Stores The Percentage of ASK NSE side
        /// </summary>
        private string mstrNSETotalAskPercentage;

        /// <summary>
        /// Holds Total Bids
        /// </summary>
        private long mlngTotalAvailableBids;

        /// <summary>
        /// Holds Total Asks
        /// </summary>
        private long mlngTotalAvailableAsks;

        /// <summary>
        /// Holds Volume quantity of ZALVITRO side
        /// </summary>
        private long mlngZALVITROVolume;

        /// <summary>
        /// Holds volume quantity of NSE side
        /// </summary>
        private long mlngNSEVolume;

        /// <summary>
        /// Holds the Open price of ZALVITRO side
        /// </summary>
        private string mstrZALVITROOpenPrice;

        /// <summary>
        /// Holds the Total BID Qty
        /// </summary>
        private long mlngTotalBids;

        /// <summary>
        /// Holds the Total ASK Qty
        /// </summary>
        private long mlngTotalAsks;

        /// <summary>
        /// Holds the Consolidated Volume
        /// </summary>
        private long mlngConsolidatedVolume;

        /// <summary>
        /// Holds the Open Price offered by NSE
        /// </summary>
        private string mstrNSEOpenPrice;

        /// <summary>
        /// Holds the LTP of ZALVITRO side
        /// </summary>
        private string mstrBSELTP;

        /// <summary>
        /// Holds the LTP of NSE side
        /// </summary>
        private string mstrNSELTP;

        /// <summary>
        /// Holds the AVG Trade Price  of ZALVITRO side
        /// </summary>
        private string mstrBSEATP;

        /// <summary>
        /// Holds the AVG Trade Price of  NSE
        /// </summary>
        private string mstrNSEATP;

        /// <summary>
        /// Holds the Close Price offered by ZALVITRO
        /// </summary>
        private string mstrZALVITROClosePrice;

        /// <summary>
        /// Holds the Close of offered NSE
        /// </summary>
        private string mstrNSEClosePrice;

        /// <summary>
        /// Holds BID VWAP of ZALVITRO for Better/Best
        /// </summary>
        private string mstrZALVITROBidVWAP;

        /// <summary>
        /// Holds ASK VWAP of ZALVITRO for Better/Best
        /// </summary>
        private string mstrZALVITROAskVWAP;

        /// <summary>
        /// Holds BID VWAP of NSE for Better/Best
        /// </summary>
        private string mstrNSEBidVWAP;

        /// <summary>
        /// Holds ASK VWAP of NSE for Better/Best
        /// </summary>
        private string mstrNSEAskVWAP;

        /// <summary>
        /// Holds Consolidated BID VWAP
        /// </summary>
        private string mstrConsolidatedBidVWAP;

        /// <summary>
        /// Holds Consolidated ASK VWAP
        /// </summary>
        private string mstrConsolidatedAskVWAP;

        /// <summary>
        /// Holds the Key which is to be used to send mouse click message to Key Maping.
        /// It holds the last key pressed in the widow
        /// </summary>
        private string mstrBestBuyKey;

        /// <summary>
        /// holds the last key prssed in the window
        /// </summary>
        private string mstrBestSellKey;

        /// <summary>
        /// Holds Synchronization object to Invoke Listner Events to update Controls on UI thread 
        /// </summary>
        private static SynchronizationContext synchronizationContext = SynchronizationContext.Current;

        #region Constructor

        /// <summary>
        /// This is the constructor of the ConsolidatedMBP ViewModel
        /// This fills the Exchanges collection.
        /// This fills the Markets collections.
        /// </summary>
        public ConsolidatedMBPVM()
        {
            // Each view model gets its own Launchpad, and every MDI call, order placement and
            // key-mapped action in this class goes through it or its MDIObject.
            launchpad = new Launchpad();
            // The order of these entries matters. The EXChngd setter selects
            // ObjMarketCollection[0] after every exchange change, so Market_Equity becomes the
            // market each time the exchange is switched. The exchange texts added here are the
            // ones SelectedExchange holds when picked from the combo, and EXChngd hands them to
            // GetExchangeId.
            ObjExchangeCollection.Add(BowConstants.EX_ZALVITRO);
            ObjExchangeCollection.Add(BowConstants.EX_NSE);
            // Only equity and currency are offered in the combo. The MKTChngd branches for EGR and
            // SLB are reached only when a caller sets those market texts directly, for example
            // through LobjExchangeMarketVM_MktChanged.
            ObjMarketCollection.Add(MarketWatch.Market_Equity);
            ObjMarketCollection.Add(MarketWatch.Market_Currency);
        }

        #endregion Constructor

        #region Event

        /// <summary>
        /// Event to inform to property has changed.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        /// <summary>
        /// Raises the static property changed event
        /// </summary>
        /// <param name="propertyName">Name of the property.</param>
        private static void SendSelectionChngdMsgToMdIform(string propertyName)
        {
            // The event is raised with a null sender, so subscribers tell changes apart only by
            // the property name, such as EX_CHNGD, MKT_CHNGD or the Cat_Chngd constant. Because
            // the event starts with an empty delegate, it can be invoked with no other subscriber
            // attached.
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        #endregion Event

        #region NotificationManager

        /// <summary>
        /// Event declaration for PropertyChanged
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        #endregion NotificationManager

        #region Properties

        /// <summary>
        /// This property makes propagate the PropertyChangedEvent.
        /// </summary>
        /// <param name="propertyName">Name of the property.</param>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            // With no subscriber nothing is raised. Setters across this class pass
            // ApplicationConstants names rather than nameof, so a binding hears of a change only
            // when its path matches that constant's text.
            if (this.PropertyChanged != null)
            {
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        /// <summary>
        /// This property stores the title of the consolidatedMBP and exchanges it with the view.
        /// </summary>
        public string WindowTitle
        {
            get { return this.mstrWindowTitle; }

            set
            {
                // The setter stores the prefixed text and the getter returns it as stored, so
                // assigning WindowTitle its own value adds ConsolidatedMBPTitle a second time.
                // ShowTitle, the caller in this class, passes only the two exchange titles joined
                // by SEARCH_TITLE.
                this.mstrWindowTitle = MarketWatch.ConsolidatedMBPTitle + value;
                this.NotifyPropertyChanged(ApplicationConstants.WINDOW_TITLE);
            }
        }

        /// <summary>
        /// This property is the collection of the Exchanges
        /// </summary>
        public ObservableCollection<string> ObjExchangeCollection
        {
            get
            {
                return this.mstrObjExchangeCollection;
            }

            set
            {
                // Replacing the collection raises EXCHANGE_COLLECTION so the combo rebinds. The
                // constructor instead adds to the existing instance, which the
                // ObservableCollection reports through its own events.
                this.mstrObjExchangeCollection = value;
                this.NotifyPropertyChanged(ApplicationConstants.EXCHANGE_COLLECTION);
            }
        }

        /// <summary>
        /// To get/set the Selected Exchange
        /// </summary>
        public string SelectedExchange
        {
            get
            {
                return this.mstrSelectedExchange;
            }

            set
            {
                // The field is stored and announced first, so SelectedExchange already holds the
                // new value while the EXChngd cascade below resets the market and rebuilds the
                // selectors.
                this.mstrSelectedExchange = value;
                this.NotifyPropertyChanged(ApplicationConstants.SELECTED_EXCHANGE);
                // Clearing EXChngd only stores null, with no notification. The next assignment
                // then runs the full exchange-change path, including the reset of SelectedMarket
                // to the first market.
                this.EXChngd = null;
                this.EXChngd = this.SelectedExchange;
            }
        }

        /// <summary>
        /// This property is the collection of the ObjMarketCollection.
        /// </summary>
        public ObservableCollection<string> ObjMarketCollection
        {
            get
            {
                return this.mstrObjMarketCollection;
            }

            set
            {
                this.mstrObjMarketCollection = value;
                this.NotifyPropertyChanged(ApplicationConstants.Market_Collection);
            }
        }

        /// <summary>
        /// This property is to get/set the Selected Securtiy
        /// </summary>
        public string SelectedMarket
        {
            get
            {
                return this.mstrSelectedMarket;
            }

            set
            {
                // The value is handed to MKTChngd, which switches the selector controls. EXChngd
                // uses this setter to fall back to the first market, which is how an exchange
                // change reaches MKTChngd.
                this.mstrSelectedMarket = value;
                this.NotifyPropertyChanged(ApplicationConstants.SELECTED_MARKET);
                this.MKTChngd = value;
            }
        }

        /// <summary>
        /// This property is to get close Window on cross click
        /// </summary>
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // The command is created on first read and reused afterwards. Both this binding
                // and the Escape branch of Window_KeyDown end in CloseWindowsOnEscapeHandler.
                return this.mdComCloseWindowsOnEscape ?? (this.mdComCloseWindowsOnEscape = new RelayCommand(this.CloseWindowsOnEscapeHandler));
            }
        }

        /// <summary>
        /// This function gets called when the window - CLOSE button has been clicked; 
        /// </summary>
        /// <param name="obj">object of type object</param>
        private void CloseWindowsOnEscapeHandler(object obj)
        {
            // The MDI form's method named by CLOSE_CONSOLIDATEDMBPWINDOW is found by name at run
            // time. The binding flags include NonPublic and Static, so a private or static method
            // of that name is also reached. If MDIObject is not a Form the cast throws, and the
            // exception passes to the caller because this handler has no try block.
            this.launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.CLOSE_CONSOLIDATEDMBPWINDOW, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)this.launchpad.MDIObject, new object[0]);
        }

        /// <summary>
        /// This function is an event handler which gets fired when the window is closed.
        /// This function is called to send CloseWindow message to talreLia server.
        /// </summary>
        /// <param name="sender">sender of the event.</param>
        /// <param name="e">the propety in sender.</param>
        public void ConsolidatedMBP_Closing(object sender, CancelEventArgs e)
        {
            try
            {

                // Cancelling the close keeps the window object alive so it can be shown again, and
                // it is hidden instead. FirstOrDefault takes the first open ConsolidatedMBP
                // window. A null result throws inside the try, which skips SendCloseMessages and
                // only logs.
                e.Cancel = true;
                Window window = Application.Current.Windows.OfType<ConsolidatedMBP>().FirstOrDefault();
                window.Visibility = Visibility.Hidden;

                // After hiding, the current ZALVITRO and NSE keys go to the MDI form with the flag
                // false, the same flag SendMessage uses for the previous keys.
                this.SendCloseMessages();
            }
            catch (Exception ex)
            {
                Logger.WriteLog("ERROR ON ConsiliadatedMBP.xaml.cs in ConsolidatedMBP_Closing(): " + ex.StackTrace + ex.Message);
            }
        }
        #endregion Properties

        #region Reqd properties
        /// <summary>
        /// This property stores the Token of the window
        /// </summary>
        public static string Token
        {
            get
            {
                return mstrToken;
            }

            set
            {
                // Taken together, the branches leave mstrToken equal to value after every
                // assignment, null or not. The inner comparison only skips writing a string equal
                // to the stored one. Being static, the token is shared by every instance of this
                // view model.
                if (value != null)
                {
                    if (mstrToken != value)
                    {
                        mstrToken = value;
                    }
                }
                else
                {
                    if (value == null)
                        mstrToken = value;
                }               
            }
        }

        /// <summary>
        /// Property to get or set Der
        /// </summary>
        public DervContractSelector DerContractSelector
        {
            get
            {
                return this.objDerContractSelector;
            }

            set
            {
                // This is plain storage with no notification. It must be assigned before any
                // exchange or market is selected, because the EXChngd and MKTChngd setters use it
                // without a null check, and an exception there passes out of the setter.
                this.objDerContractSelector = value;
            }
        }

        /// <summary>
        /// Property to get or set Der
        /// </summary>
        public EQContractSelector EQContractSelector
        {
            get
            {
                return this.objEQContractSelector;
            }

            set
            {
                // Like DerContractSelector, this must be set before the first market change.
                // MKTChngd calls into objEQContractSelectorVM on its equity branches, and
                // StartTask and the equity key handlers read its ID.
                this.objEQContractSelector = value;
            }
        }

        /// <summary>
        /// Gets or sets Catgrychngd
        /// sets the Category Change variable;   
        /// </summary>
        public string Catgrychngd
        {
            get
            {
                return this.strCatgrychngd;
            }

            set
            {
                // A non-null category is stored first. Then the instance CatChanged event fires
                // with it, and then the static Cat_Chngd notice goes out. MKTChngd later reads the
                // stored value as the derivative DataTableType. Null is stored silently with no
                // event.
                if (value != null)
                {
                    this.strCatgrychngd = value;
                    if (this.CatChanged != null)
                        this.CatChanged(strCatgrychngd);
                    SendSelectionChngdMsgToMdIform(ApplicationConstants.Cat_Chngd);
                }
                else
                {
                    if (value == null)
                        this.strCatgrychngd = value;
                }

            }
        }

        /// <summary>
        /// Gets or sets Exchange
        /// </summary>
        public static string Exchange
        {
            get
            {
                return mstrExchange;
            }

            set
            {
                // Same storage rule as Token: any value, null included, ends up in mstrExchange.
                // It holds what GetExchangeId returns, and EXChngd converts it with
                // Convert.ToInt32 right after setting it.
                if (value != null)
                {
                    if (mstrExchange != value)
                    {
                        mstrExchange = value;
                    }
                }
                else
                {
                    if (value == null)
                        mstrExchange = value;
                }                
            }
        }

        /// <summary>
        /// Gets or sets Market
        /// </summary>
        public static string Market
        {
            get
            {
                return mstrMarket;
            }

            set
            {
                // Static like Exchange. MKTChngd, StartTask's combo updates and
                // LobjExchangeMarketVM_MktChanged write GetMarketId results here, so the last
                // instance to change market sets it for all instances.
                if (value != null)
                {
                    if (mstrMarket != value)
                    {
                        mstrMarket = value;
                    }
                }
                else
                {
                    if (value == null)
                        mstrMarket = value;
                }                
            }
        }

        /// <summary>
        /// Exchange Changed
        /// </summary>
        public string EXChngd
        {
            get
            {
                return this.strEXChngd;
            }

            set
            {
                // Order inside this branch matters. Static Exchange is set before the derivative
                // selector line because that line converts it to an int. A value that
                // GetExchangeId does not turn into digits makes Convert.ToInt32 throw out of the
                // setter. The market reset comes last, so MKTChngd already sees the new EXChngd.
                if (value != null)
                {
                    this.strEXChngd = value;
                    // The notice goes out after the field is written, so a listener that reads
                    // EXChngd here sees the new exchange. Static Exchange is still the previous id
                    // at this point.
                    SendSelectionChngdMsgToMdIform("EX_CHNGD");
                    // GetExchangeId maps the display text chosen in the combo to an id text. That
                    // id, not the name, is what static Exchange and the derivative selector
                    // receive.
                    Exchange = mobjUtilityEMS.GetExchangeId(value);

                    // Set the value of ExchangeId in the SACBP user control
                    this.DerContractSelector.ExchangeId = Convert.ToInt32(Exchange);

                    // This shud happen at first
                    this.SelectedMarket = this.ObjMarketCollection[0];
                }
                else
                {
                    // Null only clears the field. No notice is raised, and Exchange, the selectors
                    // and SelectedMarket stay as they were.
                    if (value == null)
                        this.strEXChngd = value;
                }
            }
        }

        /// <summary>
        /// Market Changed
        /// </summary>
        public string MKTChngd
        {
            get
            {
                return this.strMKTChngd;
            }

            set
            {
                if (value != null)
                {
                    // The field is written before any branch below, because those branches compare
                    // MKTChngd and EXChngd through their getters. Market receives the id form of
                    // the same value.
                    this.strMKTChngd = value;
                    Market = mobjUtilityEMS.GetMarketId(this.strMKTChngd);
                    // Only the exact MKT_EQUITY text resets the equity selector flags, and this
                    // happens before the exchange-specific branch refills the dropdown.
                    if (value == BowConstants.MKT_EQUITY)
                        this.EQContractSelector.objEQContractSelectorVM.ResetFlags();
                    ////// If the exchange is ZALVITRO and market id EQUITY, then
                    if (MKTChngd == BowConstants.MKT_EQUITY.ToString() && EXChngd == BowConstants.EX_ZALVITRO.ToString())
                    {
                        // ZALVITRO equity hides the derivative selector, shows only the ddlEQ
                        // list, and fills it for this exchange and market. Every branch below sets
                        // all three equity visibility strings, so at most one equity dropdown is
                        // marked visible at a time.
                        this.DerContractSelector.objDervControlVM.DerivativeVisb = "False";
                        this.DerContractSelector.Visibility = Visibility.Hidden;
                        this.EQContractSelector.objEQContractSelectorVM.ddlEQVisible = "True";
                        this.EQContractSelector.objEQContractSelectorVM.ddlNEQVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEGRVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.FillforExchange(EXChngd, MKTChngd);
                    }                        
                    else if (MKTChngd == BowConstants.MKT_EQUITY.ToString() && EXChngd == BowConstants.EX_NSE.ToString())
                    {
                        // NSE equity shows the ddlNEQ list instead. The fill call is the same and
                        // receives the NSE exchange text through EXChngd.
                        this.DerContractSelector.objDervControlVM.DerivativeVisb = "False";
                        this.DerContractSelector.Visibility = Visibility.Hidden;
                        this.EQContractSelector.objEQContractSelectorVM.ddlEQVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlNEQVisible = "True";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEGRVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.FillforExchange(EXChngd, MKTChngd);
                    }
                    else if (MKTChngd == BowConstants.MKT_EGR.ToString() && EXChngd == BowConstants.EX_ZALVITRO.ToString())
                    {
                        // EGR is handled only for ZALVITRO, and its symbol list is filled once.
                        // After EGRSymList is set, later switches back to EGR reuse it. Unlike the
                        // equity branches, the derivative selector's Visibility is left as it was
                        // here, and only its DerivativeVisb flag is cleared.
                        this.DerContractSelector.objDervControlVM.DerivativeVisb = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEQVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlNEQVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEGRVisible = "True";                    
                        if (this.EQContractSelector.objEQContractSelectorVM.EGRSymList == null)
                        {
                            this.EQContractSelector.objEQContractSelectorVM.FillforExchange(EXChngd, MKTChngd);
                        }
                    }
                    else if (MKTChngd == BowConstants.MKT_SLB.ToString() && EXChngd == BowConstants.EX_ZALVITRO.ToString())
                    {
                        // SLB on ZALVITRO clears every equity dropdown flag and DerivativeVisb and
                        // fills nothing. The derivative selector's Visibility is left as the
                        // previous branch set it.
                        this.DerContractSelector.objDervControlVM.DerivativeVisb = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEQVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlNEQVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEGRVisible = "False";
                    }
                    else
                    {
                        // Every other combination, including currency on either exchange and EGR
                        // or SLB on NSE, is treated as derivatives. The selector is shown, given
                        // ids, category and instrument names, and its first instrument is chosen.
                        // INSTType must hold at least one entry after getInstNames, otherwise
                        // indexing throws out of the setter.
                        this.DerContractSelector.Visibility = Visibility.Visible; // This is to visualise the look                        
                        // The derivative view model gets ids recomputed from EXChngd and MKTChngd
                        // through the same GetExchangeId and GetMarketId calls that filled the
                        // static Exchange and Market.
                        this.DerContractSelector.objDervControlVM.ExchangeId = mobjUtilityEMS.GetExchangeId(this.EXChngd);
                        this.DerContractSelector.objDervControlVM.MarketId = mobjUtilityEMS.GetMarketId(this.MKTChngd);
                        // A null category leaves DataTableType as it was, so the last chosen
                        // category carries over to the next derivative market.
                        if (Catgrychngd!=null)
                            this.DerContractSelector.objDervControlVM.DataTableType = Catgrychngd;
                        // getInstNames is called after the ids and category are assigned, and its
                        // result is read on the next line through INSTType.
                        this.DerContractSelector.objDervControlVM.getInstNames();
                        this.DerContractSelector.objDervControlVM.InstNmChngd = DerContractSelector.objDervControlVM.INSTType[0];
                        this.DerContractSelector.objDervControlVM.DerivativeVisb = "True";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEGRVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlEQVisible = "False";
                        this.EQContractSelector.objEQContractSelectorVM.ddlNEQVisible = "False";
                    }
                    // MKT_CHNGD goes out after the selectors have been switched. This happens for
                    // every non-null market, whichever branch ran.
                    SendSelectionChngdMsgToMdIform("MKT_CHNGD");
                }
                else
                {
                    if (value == null)
                        this.strMKTChngd = value;
                }
            }
        }

        /// <summary>
        /// SandardTokenized Market and Exchange Changed
        /// </summary>
        /// <param name="lstrEXChnged">Exchange</param>
        /// <param name="lstrMktChnged">Market</param>
        public void LobjExchangeMarketVM_MktChanged(string lstrEXChnged, string lstrMktChnged)
        {
            // EXChngd's setter already sets Exchange and moves SelectedMarket to the first market,
            // which runs MKTChngd once for that market. The lines after it set both static ids
            // directly and then run MKTChngd for the requested market. The selectors end on
            // lstrMktChnged, while SelectedMarket keeps the first market.
            this.EXChngd = lstrEXChnged;
            Exchange = mobjUtilityEMS.GetExchangeId(lstrEXChnged);
            Market = mobjUtilityEMS.GetMarketId(lstrMktChnged);
            this.MKTChngd = lstrMktChnged;
        }
        #endregion Reqd properties

        #region Search Tokens

        /// <summary>
        /// This Property is used to get and set the Combined Buy Key
        /// </summary>
        public string CombinedKey
        {
            get => mstrCombinedKey;
            set => mstrCombinedKey = value;
        }

        /// <summary>
        /// This Property is used to get and set the ZALVITRO Key
        /// FORMAT : TOKEN^EXCHANGEID^MARKETID
        /// </summary>
        public string ZALVITROKey
        {
            // StartTask builds this key as Id^ExchangeId^MarketId from the found script, and sets
            // it to null when the ZALVITRO counterpart of an NSE selection is not found.
            // UpdateDataFromServer splits it on '^'. The key handlers compare FormBidID's result
            // with it so that the security already shown is not reloaded.
            get => mstrZALVITROKey;
            set => mstrZALVITROKey = value;

        }

        /// <summary>
        /// This Property is used to get and set the ZALVITRO Key
        /// FORMAT : TOKEN^EXCHANGEID^MARKETID
        /// </summary>
        public string pZALVITROKey
        {
            // Holds the ZALVITROKey that was current before StartTask replaced it. SendMessage
            // sends this previous key with false before sending the current key with true.
            get => pmstrZALVITROKey;
            set => pmstrZALVITROKey = value;
        }

        /// <summary>
        /// This property is used to get and set the NSE Key
        /// FORMAT : TOKEN^MARKETID^EXCHANGEID
        /// </summary>
        public string NSEKey
        {
            // StartTask builds NSEKey in the same Id^ExchangeId^MarketId order as ZALVITROKey, and
            // UpdateDataFromServer reads its parts in that order. It is null when the NSE
            // counterpart of a ZALVITRO selection is not found, and then no NSE request or message
            // is sent.
            get => mstrNSEKey;
            set => mstrNSEKey = value;
        }

        /// <summary>
        /// This property is used to get and set the NSE Key
        /// FORMAT : TOKEN^MARKETID^EXCHANGEID
        /// </summary>
        public string pNSEKey
        {
            // Holds the previous NSEKey, copied by StartTask just before NSEKey is replaced.
            // SendMessage uses it the same way as pZALVITROKey.
            get => pmstrNSEKey;
            set => pmstrNSEKey = value;
        }

        /// <summary>
        /// This property is used to get and set the ZALVITRO TITLE
        /// FORMAT : <<SYMBOL>>:<<TOKEN>>
        /// </summary>
        public string ZALVITROTitle
        {
            // StartTask builds this from ZALVITRO_TITLE, the symbol, TOKEN_FORMAT, the token and
            // CLOSE_PAARANTHESES. ShowTitle joins it with NSETitle into the window title.
            get => mstrZALVITROTitle;
            set => mstrZALVITROTitle = value;

        }

        /// <summary>
        /// This property is used to get and set the ZALVITRO TITLE
        /// FORMAT : <<SYMBOL>>:<<TOKEN>>
        /// </summary>
        public string NSETitle
        {
            // Unlike ZALVITROTitle, StartTask builds this from NSE_TITLE and the symbol only, with
            // no token part.
            get => mstrNSETitle;
            set => mstrNSETitle = value;
        }

        /// <summary>
        /// Gets and Sets Best Buy Key
        /// </summary>
        public string BestBuyKey
        {
            // screenReload writes this after every ladder rebuild. It holds ZALVITROKey or NSEKey,
            // depending on which exchange owns the top ask row, or the selected exchange when the
            // ask ladder is empty.
            get => mstrBestBuyKey;
            set => mstrBestBuyKey = value;
        }

        /// <summary>
        /// Sets the best Sell Key
        /// </summary>
        public string BestSellKey
        {
            // Counterpart of BestBuyKey. screenReload chooses it from the top bid row, with the
            // same fallback to the selected exchange.
            get => mstrBestSellKey;
            set => mstrBestSellKey = value;

        }

        #endregion

        #region Get Data From Server

        /// <summary>
        /// Function to fetch data from server for requeste depth while opening
        /// </summary>
        /// <param name="pstrKey">token details</param>
        public void UpdateDataFromServer(string pstrKey)
        {
            try
            {
                //for XMLPARSER
                string[] strRequest = new string[6];
                string[] strRequestValue = new string[6];
                // A null key, which is left when no counterpart was found, sends nothing. That
                // side keeps the values its reset gave it.
                if (pstrKey != null)
                {
                    // The request takes the key parts in key order. A key "A^B^C" sends token
                    // A, exchange B and market C.
                    string[] arrKEY = pstrKey.Split('^');

                    // Names and values travel in parallel arrays, so index i of strRequest names
                    // the value at index i of strRequestValue. A key with fewer than three '^'
                    // parts makes the arrKEY indexing throw, and the catch logs it without
                    // sending.
                    strRequest[0] = "token~";
                    // Only the first three key parts are used, and any parts after a third '^' are
                    // ignored.
                    strRequestValue[0] = arrKEY[0];

                    strRequest[1] = "exchangeId~";
                    strRequestValue[1] = arrKEY[1];

                    strRequest[2] = "marketId~";
                    strRequestValue[2] = arrKEY[2];

                    // The depth sent does not follow intRequiredDepth. Both snapshot parsers read
                    // five levels, and ShowFinalData trims the merged ladder to intRequiredDepth
                    // locally.
                    strRequest[3] = "depth~";
                    strRequestValue[3] = "-1";

                    
                    // ResponseArrived is handed over as the callback, so parsing happens when the
                    // helper calls it back, not on this line.
                    HTTPHelper.ResponseReturned response = this.ResponseArrived;
                    // The MDI form's SENDREQUEST method is found by name and given the request
                    // type, both arrays, the callback and further flags whose meaning is defined
                    // by that method. ToString on its result throws if the call returns null, and
                    // the catch logs that.
                    string update = launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.SENDREQUEST, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)launchpad.MDIObject, new object[] { "SERVLETCALL", strRequest, strRequestValue, false, response, false, "-1" }).ToString();
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("ConsolidatedMBPVM:UpdateDataFromServer() " + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// To act on Response Arrived
        /// </summary>
        /// <param name="lstrdata">responce input</param>
        private void ResponseArrived(string lstrdata)
        {
            try
            {
                // RecordHelper splits the response into records and fields. Record 0 carries the
                // error marker in field 0 and the message in field 1 when the servlet fails.
                RecordHelper recordHelper = new RecordHelper(lstrdata);
                // On success the snapshot is applied before SendMessage runs. Each successful
                // response runs SendMessage, so after FetchDataFromServer it runs once for every
                // response that arrives without the error marker.
                if (recordHelper.getField(0, 0) != "ERROR IN SERVLET")
                {
                    this.UpdateDataToControlsFromServer(recordHelper);
                    this.SendMessage();
                }
                else
                {
                    // With the error marker, field 1 of record 0 is shown as a warning, and the
                    // displayed data keeps whatever the resets left.
                    MyMessage.Show(recordHelper.getField(0, 1), "Warning", ApplicationConstants.WARNING_ICON_URI);
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM: ResponseArrived" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Function to update data received for Display Control 
        /// </summary>
        /// <param name="pobjRH">Data received</param>
        public void UpdateDataToControlsFromServer(RecordHelper pobjRH)
        {

            try
            {
                // Snapshot fields are read from record RECORD_POSITION_SERVLETCALL (5) with
                // displacement 0, so each field index below is used as written. For example, the
                // first bid price is field 22 of record 5. UpdateData reads the same layout from
                // record 2 with every index lowered by 6.
                int lintRequiredPosition = this.RECORD_POSITION_SERVLETCALL;
                int lintDisplacement = this.DISPLACEMENT_SERVLETCALL;
                string lStrField;

                #region Get Data for ZALVITRO

                // Field 2 is not shifted by the displacement. It names the exchange and picks
                // which side's lists are rebuilt. A record for neither exchange changes no list,
                // yet ShowFinalData still runs at the end.
                if (pobjRH.getField(lintRequiredPosition, 2) == MarketWatch.Exchange_ZALVITRO)
                {
                    // A snapshot always rebuilds the five ZALVITRO levels from fresh models. A zero or
                    // N_A field is skipped, so that level keeps the default value of a new model
                    // rather than an old one.
                    this.ObjAllBidsCollectionZALVITRO.Clear();
                    // Asks are cleared and rebuilt in the same pass as bids, so after this loop
                    // the bid and ask lists of ZALVITRO both have five entries.
                    this.ObjAllAsksCollectionZALVITRO.Clear();

                    // Five bid and five ask models are created, so indexes 0 to 4 used below
                    // exist. Each model carries the ZALVITRO exchange value as text, which later
                    // tells the two exchanges apart after the lists are merged.
                    for (int x = 0; x < 5; x++) // default depth for ZALVITRO, In future consider the depth from servlet
                    {
                        BidModel obModelBid = new BidModel();
                        obModelBid.BidExchange = BowConstants.EX_ZALVITRO_VALUE.ToString();
                        this.ObjAllBidsCollectionZALVITRO.Add(obModelBid);

                        AskModel obModelAsk = new AskModel();
                        obModelAsk.AskExchange = BowConstants.EX_ZALVITRO_VALUE.ToString();
                        this.ObjAllAsksCollectionZALVITRO.Add(obModelAsk);
                    }

                    // Each bid level takes three consecutive fields: quantity 21+3k, price 22+3k
                    // and orders 23+3k, for level k from 0 to 4. Level 2's price is therefore
                    // field 28, as used below, and level 4's order count is field 35.
                    lStrField = pobjRH.getField(lintRequiredPosition, 22 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        // Prices stay as the server's text, and the double conversion only filters
                        // out zero. Text that is neither N_A nor a number throws FormatException,
                        // and the catch at the end then skips every later field and ShowFinalData.
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[0].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 25 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[1].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 28 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[2].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 31 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[3].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 34 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[4].BidPrice = lStrField;
                        }
                    }

                    // Quantities use Convert.ToInt64, so a decimal text such as "10.5" throws
                    // instead of rounding, with the same early exit as a bad price.
                    lStrField = pobjRH.getField(lintRequiredPosition, 21 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[0].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 24 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[1].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 27 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[2].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 30 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[3].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 33 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[4].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    // Order counts at fields 23, 26, 29, 32 and 35 follow the same skip-on-zero
                    // rule. A level can therefore carry a price and quantity while its order count
                    // keeps the new model's default.
                    lStrField = pobjRH.getField(lintRequiredPosition, 23 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[0].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 26 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[1].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 29 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[2].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 32 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[3].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 35 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionZALVITRO[4].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }


                    // Ask levels follow the same three-field pattern starting at 36: quantity
                    // 36+3k, price 37+3k and orders 38+3k. Level 4 ends at fields 48, 49 and 50.
                    lStrField = pobjRH.getField(lintRequiredPosition, 37 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[0].AskPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 40 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[1].AskPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 43 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[2].AskPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 46 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[3].AskPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 49 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[4].AskPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 36 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[0].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 39 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[1].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 42 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[2].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 45 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[3].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 48 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[4].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    // ShowFinalData keeps a ZALVITRO ask only when its order count and quantity
                    // are set and its price converts to a non-zero number. A level skipped here
                    // for zero counts can therefore vanish from the ladder.
                    lStrField = pobjRH.getField(lintRequiredPosition, 38 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[0].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 41 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[1].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 44 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[2].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 47 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[3].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 50 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionZALVITRO[4].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    // From here on come the per-exchange summary fields: last traded price (14),
                    // average trade price (20), open (54), close (53), volume (13), and total bid
                    // and ask quantity (51, 52). On ZALVITRO a zero value never replaces the previous
                    // one.
                    lStrField = pobjRH.getField(lintRequiredPosition, 14 - lintDisplacement).Trim();
                    // N_A and zero both leave BSELTP unchanged. After ResetZALVITRO, a snapshot
                    // that sends a zero last price therefore still shows N_A.
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.BSELTP = lStrField;
                        }
                    }

                    // Field 20 follows the same skip rule. Open is read from field 54 and close
                    // from 53, and none of these values depends on another.
                    lStrField = pobjRH.getField(lintRequiredPosition, 20 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.BSEATP = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 54 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ZALVITROOpenPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 53 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ZALVITROClosePrice = lStrField;
                        }
                    }

                    // Volume is tested as a double but stored with Convert.ToInt64, so a text such
                    // as "1500.0" passes the zero test and then throws at conversion, ending the
                    // snapshot early.
                    lStrField = pobjRH.getField(lintRequiredPosition, 13 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {                            
                            this.ZALVITROVolume = Convert.ToInt64(lStrField);
                        }
                    }

                    // The total bid and ask quantities feed SetTotalValues and the percentage
                    // split. A zero here leaves the previous total in place, so only ResetZALVITRO
                    // brings them to 0.
                    lStrField = pobjRH.getField(lintRequiredPosition, 51 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ZALVITROTotalBidQuantity = Convert.ToInt64(lStrField);                            
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 52 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ZALVITROTotalAskQuantity = Convert.ToInt64(lStrField);
                        }
                    }
                }

                #endregion Get Data for ZALVITRO

                #region Get Data for NSE

                else if (pobjRH.getField(lintRequiredPosition, 2) == MarketWatch.Exchange_NSE)
                {
                    // The NSE snapshot rebuilds its five levels the same way as ZALVITRO.
                    this.ObjAllBidsCollectionNSE.Clear();
                    this.ObjAllAsksCollectionNSE.Clear();

                    // This builds the same five slots for NSE, and the NSE lists keep exactly five
                    // entries until the next reset or snapshot.
                    for (int y = 0; y < 5; y++) // default depth for NSE, in future consider depth from servlet final data
                    {
                        BidModel obModelBid = new BidModel();
                        obModelBid.BidExchange = BowConstants.EX_NSE_VALUE.ToString();
                        this.ObjAllBidsCollectionNSE.Add(obModelBid);

                        AskModel obModelAsk = new AskModel();
                        obModelAsk.AskExchange = BowConstants.EX_NSE_VALUE.ToString();
                        this.ObjAllAsksCollectionNSE.Add(obModelAsk);
                    }

                    // The field numbers for NSE are identical to ZALVITRO's. Only the exchange in
                    // field 2 decides which lists they land in.
                    lStrField = pobjRH.getField(lintRequiredPosition, 22 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[0].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 25 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[1].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 28 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[2].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 31 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[3].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 34 - lintDisplacement).Trim(); // BID Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[4].BidPrice = lStrField;
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 21 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[0].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 24 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[1].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 27 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[2].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 30 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[3].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 33 - lintDisplacement).Trim(); // BID Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[4].BidQty = Convert.ToInt64(lStrField);
                        }
                    }

                    // NSE order counts follow the same rule. ShowFinalData keeps an NSE row when
                    // both its order count and quantity are set, and does not test its price.
                    lStrField = pobjRH.getField(lintRequiredPosition, 23 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[0].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 26 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[1].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 29 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[2].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 32 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[3].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 35 - lintDisplacement).Trim(); // BID Ord
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllBidsCollectionNSE[4].BidOrd = Convert.ToInt64(lStrField);
                        }
                    }


                    // NSE ask prices come from fields 37, 40, 43, 46 and 49, with zero skipped as
                    // on ZALVITRO.
                    lStrField = pobjRH.getField(lintRequiredPosition, 37 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[0].AskPrice = lStrField; // no need to evaluate if qty is 0
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 40 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[1].AskPrice = lStrField; // no need to evaluate if qty is 0
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 43 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[2].AskPrice = lStrField; // no need to evaluate if qty is 0
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 46 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[3].AskPrice = lStrField; // no need to evaluate if qty is 0
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 49 - lintDisplacement).Trim(); // ASK Price
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[4].AskPrice = lStrField; // no need to evaluate if qty is 0
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 36 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[0].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 39 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[1].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 42 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[2].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 45 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[3].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 48 - lintDisplacement).Trim(); // ASK Qty
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[4].AskQty = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 38 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[0].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 41 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[1].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 44 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[2].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 47 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[3].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 50 - lintDisplacement).Trim(); // ASK ORD
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(lStrField) != 0)
                        {
                            this.ObjAllAsksCollectionNSE[4].AskOrd = Convert.ToInt64(lStrField);
                        }
                    }

                    // Unlike ZALVITRO, the NSE summary fields are stored without a zero check, so a "0"
                    // from the server is shown as is.
                    lStrField = pobjRH.getField(lintRequiredPosition, 14 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        // UpdateData, by contrast, ignores a streamed zero for this value.
                        this.NSELTP = lStrField;
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 20 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        this.NSEATP = lStrField;
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 54 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        this.NSEOpenPrice = lStrField;
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 53 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        this.NSEClosePrice = lStrField;
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 13 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        // There is no zero check here, so a volume of "0" resets NSEVolume to 0
                        // and lowers ConsolidatedVolume to the ZALVITRO volume alone.
                        this.NSEVolume = Convert.ToInt64(lStrField);
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 51 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        // A zero total is stored here. If the ZALVITRO total is also zero,
                        // TotalBids becomes 0 and CalculatePercentages divides by it.
                        this.NSETotalBidQuantity = Convert.ToInt64(lStrField);
                    }

                    lStrField = pobjRH.getField(lintRequiredPosition, 52 - lintDisplacement).Trim();
                    if (lStrField != ApplicationConstants.N_A)
                    {
                        this.NSETotalAskQuantity = Convert.ToInt64(lStrField);
                    }
                }
                #endregion Get Data for NSE

                // This runs after either exchange branch, or neither, so the merged ladder and
                // every derived figure are rebuilt from whatever the four per-exchange lists now
                // hold.
                this.ShowFinalData();
            }
            catch (Exception ex)
            {
                // A throw anywhere above leaves the earlier fields of this snapshot applied and
                // the later ones unread. ShowFinalData is then not run for this response.
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:Update Data To Controls From Server()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Temporary Function to set all values to N_A and No Volume Change 
        /// </summary>
        private void ResetZALVITRO()
        {
            // FetchDataFromServer calls this before each new ZALVITRO request, so figures of the
            // previous security are blanked while the new snapshot is awaited.
            try
            {
                // Resets only the ZALVITRO side and the combined figures. The NSE values stay until
                // their own reset or update.
                this.ZALVITROOpenPrice = ApplicationConstants.N_A;
                this.BSELTP = ApplicationConstants.N_A;
                this.BSEATP = ApplicationConstants.N_A;
                this.ZALVITROClosePrice = ApplicationConstants.N_A;
                this.ZALVITROTotalAskQuantity = 0;
                this.ZALVITROTotalBidQuantity = 0;
                this.ZALVITROTotalAskPercentage = ApplicationConstants.N_A;
                this.ZALVITROTotalBidPercentage = ApplicationConstants.N_A;
                // The VWAP values go to N_A. CalculateAndSetVWAP writes them again only for an
                // exchange whose summed quantity is above zero, so a side with no rows keeps N_A.
                this.ZALVITROBidVWAP = ApplicationConstants.N_A;
                this.ZALVITROAskVWAP = ApplicationConstants.N_A;
                this.ConsolidatedAskVWAP = ApplicationConstants.N_A;
                this.ConsolidatedBidVWAP = ApplicationConstants.N_A;
                // ConsolidatedVolume is zeroed here, but ShowFinalData recomputes it as
                // ZALVITROVolume plus NSEVolume, so the zero lasts only until the next rebuild.
                this.ConsolidatedVolume = 0;
                this.ZALVITROVolume = 0;
                // Clearing the lists, rather than resetting their models, makes UpdateData's Count
                // check build five fresh ZALVITRO levels on the next streamed record. It also
                // makes ShowFinalData show no ZALVITRO rows until then.
                this.ObjAllAsksCollectionZALVITRO.Clear();
                this.ObjAllBidsCollectionZALVITRO.Clear();
                // OTher properties will be resolved while updating from server
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:ResetZALVITRO()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Temporary Function to set all values to N_A and No Volume Change 
        /// </summary>
        private void ResetNSE()
        {
            // This mirrors ResetZALVITRO for the NSE side. Both resets also clear the consolidated
            // VWAPs and volume, so in FetchDataFromServer the combined figures are blank from the
            // first reset onward.
            try
            {
                this.NSEOpenPrice = ApplicationConstants.N_A;
                this.NSELTP = ApplicationConstants.N_A;
                this.NSEATP = ApplicationConstants.N_A;
                this.NSEClosePrice = ApplicationConstants.N_A;
                this.NSETotalBidQuantity = 0;
                this.NSETotalAskQuantity = 0;
                this.NSETotalAskPercentage = ApplicationConstants.N_A;
                this.NSETotalBidPercentage = ApplicationConstants.N_A;
                this.NSEBidVWAP = ApplicationConstants.N_A;
                this.NSEAskVWAP = ApplicationConstants.N_A;
                this.ConsolidatedAskVWAP = ApplicationConstants.N_A;
                this.ConsolidatedBidVWAP = ApplicationConstants.N_A;
                this.ConsolidatedVolume = 0;
                this.NSEVolume = 0;
                this.ObjAllAsksCollectionNSE.Clear();
                this.ObjAllBidsCollectionNSE.Clear();
                // OTher properties will be resolved while updating from server
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:ResetNSE()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// To Set Values for BEST BID Visual Collection
        /// require merging of as is bids and filter to show on visiul control base on left Resolve Err
        /// </summary>
        private void SetValuesForBest()
        {
            try
            {
                // The accumulators are nullable, so adding a null quantity would make the sum null
                // for the rest of the loop. ShowFinalData's filters keep null quantities out of
                // both displayed collections, so the sums stay numbers here.
                long? lngTotalAvlBids = 0;
                long? lngTotalAvlAsks = 0;

                // Only displayed rows are summed, after trimming, so the total follows
                // intRequiredDepth. With depth 2 and displayed bid rows of 100 and 250,
                // TotalAvailableBids becomes 350 even if more levels exist.
                for (int intBidSet = 0; intBidSet < this.ObjBidsCollection.Count; intBidSet++)
                {
                    lngTotalAvlBids = (long?)(lngTotalAvlBids + this.ObjBidsCollection[intBidSet].BidQty);
                }

                for (int intAskSet = 0; intAskSet < this.ObjAsksCollection.Count; intAskSet++)
                {
                    lngTotalAvlAsks = (long?)(lngTotalAvlAsks + this.ObjAsksCollection[intAskSet].AskQty);
                }

                // The nullable sums go to Convert.ToInt64's object overload. An empty ladder
                // leaves the sum at its starting 0.
                this.TotalAvailableBids = Convert.ToInt64(lngTotalAvlBids);
                this.TotalAvailableAsks = Convert.ToInt64(lngTotalAvlAsks);
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:SetValuesForBest()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Sets Total Values for BEST BID and BEST ASK
        /// </summary>
        private void SetTotalValues()
        {
            // This must run before CalculatePercentages, which divides by TotalBids and TotalAsks.
            // These totals come from each exchange's own total-quantity fields, 51 and 52, not
            // from the displayed rows as TotalAvailableBids does.
            this.TotalBids = this.ZALVITROTotalBidQuantity + this.NSETotalBidQuantity;
            this.TotalAsks = this.ZALVITROTotalAskQuantity + this.NSETotalAskQuantity;
        }

        /// <summary>
        /// sets Volume after Evaluation
        /// </summary>
        private void SetVolume()
        {
            // Example: a ZALVITRO volume of 12,000 and an NSE volume of 30,000 give 42,000. It is
            // recomputed on every ShowFinalData from whatever each side last stored.
            this.ConsolidatedVolume = this.ZALVITROVolume + this.NSEVolume;
        }

        /// <summary>
        /// Temp Method to Calculate percentages for Bids and ask to be set to UI, needs SetTotal to be called before
        /// </summary>
        private void CalculatePercentages()
        {
            try
            {
                // Each exchange's share of the combined total. For example, ZALVITRO 300 and NSE 700
                // bids give 30 and 70. When TotalBids is 0, double division yields NaN rather than
                // an exception, and the NaN text is stored.
                this.ZALVITROTotalBidPercentage = ((Convert.ToDouble(ZALVITROTotalBidQuantity) / Convert.ToDouble(TotalBids)) * 100).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);
                // Ask shares divide by TotalAsks in the same way. With ZALVITRO asks of 250 and
                // NSE asks of 750, the ask split is 25 and 75.
                this.ZALVITROTotalAskPercentage = ((Convert.ToDouble(ZALVITROTotalAskQuantity) / Convert.ToDouble(TotalAsks)) * 100).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);
                // The NSE shares use the same divisors, so when both totals are positive the two
                // bid percentages together make 100, up to formatting.
                this.NSETotalBidPercentage = ((Convert.ToDouble(NSETotalBidQuantity) / Convert.ToDouble(TotalBids)) * 100).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);
                this.NSETotalAskPercentage = ((Convert.ToDouble(NSETotalAskQuantity) / Convert.ToDouble(TotalAsks)) * 100).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:Calculating Percentages" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Calculate and Set VWAP for Bid and Ask Respectively for Better and Consolidated VWAP
        /// </summary>
        private void CalculateAndSetVWAP()
        {
            try
            {
                // The method keeps two running sums per exchange and side, price times quantity
                // and total quantity, for ZALVITRO and NSE rows separately. The ask loop below
                // uses its own pair.
                double lngTempCalc = 0; // Used only for ZALVITRO Bid
                int lngVWAPForZALVITRO = 0; // Used only for ZALVITRO Bid
                double lngTempCalc2 = 0; // Used only for ZALVITRO Ask
                int lngVWAPForZALVITRO2 = 0; // USed only for ZALVITRO Ask
                double lngTempCalcNSE = 0; // Used only for NSE Bid
                double lngTempCalc2NSE = 0; // Usedd only for NSE Ask
                int lngVWAPForNSE = 0; // USed only for NSE Bid
                int lngVWAPForNSE2 = 0; // Used only for NSE Ask

                // Only displayed rows count, so the VWAPs follow intRequiredDepth. Example for one
                // exchange with rows 100.00 x 200 and 99.50 x 300: the product sum is 20,000 +
                // 29,850 = 49,850 over a quantity of 500, giving 99.70. A row's exchange is
                // recognised by comparing BidExchange with the MarketWatch exchange constants.
                for (int intSet = 0; intSet < this.ObjBidsCollection.Count; intSet++)
                {
                    //SetVWAP for BID part
                    if (this.ObjBidsCollection[intSet].BidExchange == MarketWatch.Exchange_ZALVITRO)
                    {
                        // Convert.ToInt32 narrows the quantity, so one above int.MaxValue throws
                        // OverflowException and the catch abandons every remaining VWAP update in
                        // this call. A price text that is not a number throws in the same way.
                        int lngVWAPTemp = Convert.ToInt32(this.ObjBidsCollection[intSet].BidQty);
                        lngTempCalc = (Convert.ToDouble(this.ObjBidsCollection[intSet].BidPrice) * lngVWAPTemp) + lngTempCalc; // BID
                        lngVWAPForZALVITRO = lngVWAPForZALVITRO + lngVWAPTemp;
                    }
                    else if (this.ObjBidsCollection[intSet].BidExchange == MarketWatch.Exchange_NSE)
                    {
                        int lngVWAPTemp = Convert.ToInt32(this.ObjBidsCollection[intSet].BidQty);
                        lngTempCalcNSE = (Convert.ToDouble(this.ObjBidsCollection[intSet].BidPrice) * lngVWAPTemp) + lngTempCalcNSE;//BID
                        lngVWAPForNSE = lngVWAPForNSE + lngVWAPTemp;
                    }
                }

                // A side with no quantity is not written, so instead of dividing by zero it keeps
                // N_A from a reset or the value from the last calculation.
                if (lngVWAPForZALVITRO > 0)
                    this.ZALVITROAskVWAP = (lngTempCalc / lngVWAPForZALVITRO).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);
                if (lngVWAPForNSE > 0)
                    this.NSEAskVWAP = (lngTempCalcNSE / lngVWAPForNSE).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);

                for (int intSet = 0; intSet < this.ObjAsksCollection.Count; intSet++)
                {
                    //SetVWAP for ASK part
                    if (this.ObjAsksCollection[intSet].AskExchange == MarketWatch.Exchange_ZALVITRO)
                    {
                        int lngVWAPTemp = Convert.ToInt32(this.ObjAsksCollection[intSet].AskQty);
                        lngTempCalc2 = (Convert.ToDouble(this.ObjAsksCollection[intSet].AskPrice) * lngVWAPTemp) + lngTempCalc2;   //ASK
                        lngVWAPForZALVITRO2 = lngVWAPForZALVITRO2 + lngVWAPTemp;
                    }
                    else if (this.ObjAsksCollection[intSet].AskExchange == MarketWatch.Exchange_NSE)
                    {
                        int lngVWAPTemp = Convert.ToInt32(this.ObjAsksCollection[intSet].AskQty);
                        lngTempCalc2NSE = (Convert.ToDouble(this.ObjAsksCollection[intSet].AskPrice) * lngVWAPTemp) + lngTempCalc2NSE;//ASK
                        lngVWAPForNSE2 = lngVWAPForNSE2 + lngVWAPTemp;
                    }
                }

                if (lngVWAPForZALVITRO2 > 0)
                    this.ZALVITROBidVWAP = (lngTempCalc2 / lngVWAPForZALVITRO2).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);
                if (lngVWAPForNSE2 > 0)
                    this.NSEBidVWAP = (lngTempCalc2NSE / lngVWAPForNSE2).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);

                // The consolidated value pools both exchanges' product sums and divides them by
                // TotalAvailableBids from SetValuesForBest, so that method has to run first.
                // Example: 49,850 over 500 from ZALVITRO and 20,100 over 200 from NSE, with a
                // total of 700, give 69,950 / 700, about 99.93.
                if (TotalAvailableBids > 0)
                    this.ConsolidatedAskVWAP = ((lngTempCalc + lngTempCalcNSE) / Convert.ToDouble(TotalAvailableBids)).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);

                // Asks use TotalAvailableAsks the same way. With no ask rows the total is 0, and
                // the stored consolidated value is left as it was.
                if (TotalAvailableAsks > 0)
                    this.ConsolidatedBidVWAP = ((lngTempCalc2 + lngTempCalc2NSE) / Convert.ToDouble(TotalAvailableAsks)).ToString(ApplicationConstants.FIX_REQD_CURRENCY_STRING);
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:CalculateandSetVWAP()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Displays the final data Received from servlet
        /// </summary>
        public void ShowFinalData()
        {
            // This runs after every snapshot, every streamed record and every depth change, so
            // everything it derives is recomputed from the four per-exchange lists each time. A
            // throw while building the ladders skips the notifications and every derived figure.
            try
            {
                // Builds the displayed bid ladder from both exchanges. ZALVITRO levels with a zero
                // price are dropped, while NSE levels are filtered only on non-null order count
                // and quantity. Rows are sorted by price from highest, then by quantity, and cut
                // to intRequiredDepth rows. A new collection replaces the old one, so the view
                // learns of it only through the explicit notifications below.
                ObjBidsCollection = new ObservableCollection<BidModel>(
                    this.ObjAllBidsCollectionZALVITRO
                    .FindAll(x => (x.BidOrd != null && x.BidQty != null && Convert.ToDouble(x.BidPrice) != 0))
                    .Union(
                    this.ObjAllBidsCollectionNSE.FindAll(x => (x.BidOrd != null && x.BidQty != null))
                    )
                    .OrderByDescending(row => PriceForSort(row.BidPrice))
                    .ThenByDescending(row => row.BidQty)
                    .Take(this.intRequiredDepth)
                    );

                // Asks sort by price from lowest, so the cheapest offer from either exchange
                // becomes row 0, and ties go to the larger quantity. Example: ZALVITRO 101.00 x
                // 100 and NSE 101.00 x 400 list the NSE row first.
                ObjAsksCollection = new ObservableCollection<AskModel>(
                    this.ObjAllAsksCollectionZALVITRO
                    .FindAll(x => (x.AskOrd != null && x.AskQty != null && Convert.ToDouble(x.AskPrice) != 0))
                    .Union(
                    this.ObjAllAsksCollectionNSE.FindAll(x => (x.AskOrd != null && x.AskQty != null))
                    )
                    .OrderBy(row => PriceForSort(row.AskPrice))
                    .ThenByDescending(row => row.AskQty)
                    .Take(this.intRequiredDepth)
                    );

                this.NotifyPropertyChanged(nameof(ObjBidsCollection));
                this.NotifyPropertyChanged(nameof(ObjAsksCollection));

                // Order matters here. Totals come before percentages, and SetValuesForBest comes
                // before CalculateAndSetVWAP, which divides by the totals that method sets.
                // screenReload runs last because it reads the top rows of the rebuilt collections.
                this.SetTotalValues();
                this.SetVolume();
                this.CalculatePercentages();
                this.SetValuesForBest();
                this.CalculateAndSetVWAP();
                this.screenReload();
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP: ShowFinalData" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Returns the numeric value of a ladder price for ordering
        /// </summary>
        /// <param name="pstrPrice">price text</param>
        /// <returns>numeric price, or 0 when the text is not a number</returns>
        private static double PriceForSort(string pstrPrice)
        {
            // double.TryParse follows the current culture. Null, N_A or any other text that does
            // not parse becomes 0, which places such a row last among bids and first among asks.
            double ldblPrice;
            return double.TryParse(pstrPrice, out ldblPrice) ? ldblPrice : 0;
        }

        /// <summary>
        /// Sets the Ukeys for control Reload
        /// </summary>
        private void screenReload()
        {
            try
            {
                // BestBuyKey follows row 0 of the ask ladder, the lowest price after sorting. Any
                // exchange text other than Exchange_ZALVITRO counts as NSE here.
                if (ObjAsksCollection != null && ObjAsksCollection.Count > 0)
                {
                    if (ObjAsksCollection[0].AskExchange == MarketWatch.Exchange_ZALVITRO)
                        this.BestBuyKey = ZALVITROKey;
                    else
                        this.BestBuyKey = NSEKey;
                }
                else
                {
                    // With no ask rows, the choice falls back to the exchange selected in the
                    // combo, compared with ApplicationConstants.EX_ZALVITRO.
                    if (SelectedExchange == ApplicationConstants.EX_ZALVITRO)
                    {
                        this.BestBuyKey = ZALVITROKey;
                    }
                    else
                    {
                        this.BestBuyKey = NSEKey;
                    }
                }

                // BestSellKey follows row 0 of the bid ladder, the highest bid, with the same
                // fallback to the selected exchange when the ladder is empty.
                if (ObjBidsCollection != null && ObjBidsCollection.Count > 0)
                {
                    if (ObjBidsCollection[0].BidExchange == MarketWatch.Exchange_ZALVITRO)
                        this.BestSellKey = ZALVITROKey;
                    else
                        this.BestSellKey = NSEKey;
                }
                else
                {
                    if (SelectedExchange == ApplicationConstants.EX_ZALVITRO)
                    {
                        this.BestSellKey = ZALVITROKey;
                    }
                    else
                    {
                        this.BestSellKey = NSEKey;
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP: screenReload" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// fetch data from server for requeste depth while opening - overload
        /// </summary>
        public void FetchDataFromServer()
        {
            // The displayed collections are emptied in place, which raises their own change
            // events. Each side is then reset just before its own request is sent, and a null key
            // skips the request, leaving that side in its reset state.
            ObjBidsCollection.Clear();
            ObjAsksCollection.Clear();

            this.ResetZALVITRO();
            // ZALVITRO is reset and requested before NSE. If the ZALVITRO request throws,
            // UpdateDataFromServer logs it and the NSE side still proceeds.
            this.UpdateDataFromServer(this.ZALVITROKey);

            this.ResetNSE();
            this.UpdateDataFromServer(this.NSEKey);
        }

        #endregion Get Data From Server

        #region Communication With mdiForm

        /// <summary>
        /// This function calls close function of mdiform and sends L-Key (ProductId and PriceDepthRequest to the server)
        /// </summary>
        public void SendCloseMessages()
        {
            try
            {
                // Each non-empty current key goes to the MDI form's SENDSELECTIONCHNAGEDMESSAGE
                // method with false. A null or empty key is skipped, so a missing counterpart
                // sends nothing.
                if (ZALVITROKey != null && ZALVITROKey.Length > 0)
                {
                    this.launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.SENDSELECTIONCHNAGEDMESSAGE, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)this.launchpad.MDIObject, new object[] { ZALVITROKey, false });
                }

                if (NSEKey != null && NSEKey.Length > 0)
                {
                    this.launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.SENDSELECTIONCHNAGEDMESSAGE, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)this.launchpad.MDIObject, new object[] { NSEKey, false });
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:SendCloseMessages()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        ///  This function calls mdiForm's SelectionChanged function to send ID Depth
        /// </summary>
        public void SendMessage()
        {
            try
            {
                // The sends happen in a fixed order: both previous keys with false, then both
                // current keys with true. If a previous key equals the current one, it is sent
                // with false and then with true.
                if (pZALVITROKey != null && pZALVITROKey.Length > 0)
                {
                    // send to stop streaming 
                    this.launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.SENDSELECTIONCHNAGEDMESSAGE, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)this.launchpad.MDIObject, new object[] { pZALVITROKey, false });
                }
                    
                if (pNSEKey != null && pNSEKey.Length > 0)
                {
                    // send to stop streaming 
                    this.launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.SENDSELECTIONCHNAGEDMESSAGE, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)this.launchpad.MDIObject, new object[] { pNSEKey, false });
                }

                
                if (ZALVITROKey != null && ZALVITROKey.Length > 0)
                {
                    // Current keys go out with true only after both previous keys have gone out
                    // with false.
                    this.launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.SENDSELECTIONCHNAGEDMESSAGE, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)this.launchpad.MDIObject, new object[] { ZALVITROKey, true });
                }
                    
                if (NSEKey != null && NSEKey.Length > 0)
                {
                    this.launchpad.MDIObject.GetType().InvokeMember(ApplicationConstants.SENDSELECTIONCHNAGEDMESSAGE, System.Reflection.BindingFlags.DeclaredOnly | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.InvokeMethod, null, (Form)this.launchpad.MDIObject, new object[] { NSEKey, true });
                }
                    
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:SendMessage()" + ex.StackTrace + ex.Message);
            }
        }

        #endregion Communication With mdiForm

        #region SelectionChanged implementation

        /// <summary>
        /// This fucntion loads handlers wherever necessary
        /// </summary>
        public void AssignHandlers()
        {
            try
            {
                // This subscribes the derivative key handler. Calling it twice adds the handler
                // twice, so each Return or Tab would then be handled twice. A null
                // DerContractSelector throws here and is only logged.
                this.DerContractSelector.KeyDown += this.ContractSelector_KeyDown;
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP.xaml.cs:AssignHandlers()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// This function sets the Bid ID BEFORE
        /// </summary>
        private void FormBidIDBefore()
        {
            try
            {
                // Only the equity market with ZALVITRO or NSE selected leads to SetKey. Other
                // combinations do nothing.
                if (this.SelectedMarket == BowConstants.MKT_EQUITY)
                {
                    // These are the same SetKey calls as in EQContractSelector_KeyDown, but with
                    // no key-press test and no comparison against the current keys, so each call
                    // reloads the equity security from the selector's ID.
                    if (this.SelectedExchange == BowConstants.EX_ZALVITRO)
                        this.SetKey(MarketWatch.Exchange_ZALVITRO, MarketWatch.Exchange_ZALVITRO, this.EQContractSelector.objEQContractSelectorVM.ID);
                    else if (this.SelectedExchange == BowConstants.EX_NSE)
                        this.SetKey(MarketWatch.Exchange_NSE, MarketWatch.Exchange_ZALVITRO, this.EQContractSelector.objEQContractSelectorVM.ID);
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP:FormHHIDBefore()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// This function is an event handler and is used to handle THE EVENT GENERATED WHILE selecting
        /// the scrips and hit ENTER for Derivatives.
        /// Processes the return and displays the Best Bid and Ask Prices.
        /// </summary>
        /// <param name="sender">sender of the keyEvents</param>
        /// <param name="e">the property in sender</param>
        private void ContractSelector_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Return and Tab both commit a derivative selection. Other keys pass through
                // untouched.
                if (e.Key == Key.Return || e.Key == Key.Tab)
                {
                    // FormBidID rebuilds the key from the derivative selector's current choice, so
                    // the comparison below detects a newly picked contract.
                    string lstrKey = this.FormBidID();

                    // FormBidID returns null on any lookup failure, which ends handling without
                    // marking the key handled.
                    if (lstrKey != null)
                    {
                        // A key equal to ZALVITROKey or NSEKey means the chosen contract is
                        // already shown, so no lookup, reload or message happens.
                        if (lstrKey != (this.ZALVITROKey) && lstrKey != (this.NSEKey))
                        {
                            // Only currency contracts are reloaded here. For other derivative
                            // markets the key differs but SetKey is not called, and only the Enter
                            // handling below applies.
                            if (SelectedMarket == BowConstants.MKT_CURRENCY)
                            {
                                if (this.SelectedExchange == BowConstants.EX_ZALVITRO)
                                {
                                    // The strike from the selector is scaled by 10000 unless it is
                                    // N_A, so "72.5" is searched as 725000. FormBidID builds its
                                    // lookup the same way, so both find the same script. A null
                                    // script makes the cast and the Id read throw, which the catch
                                    // logs.
                                    IScript objtemp = this.mobjUtilityScript.GetScript(BowConstants.EX_ZALVITRO_VALUE, Convert.ToInt32(mobjUtilityEMS.GetMarketId(this.SelectedMarket)), this.DerContractSelector.objDervControlVM.VMselectedOption, this.DerContractSelector.objDervControlVM.InstNmChngd, this.mobjUtilityScript.GetLongExpiryDateForScript(1, this.DerContractSelector.objDervControlVM.ExpDateSelected, ApplicationConstants.DATEFMT_FOR_SEARCH), (this.DerContractSelector.objDervControlVM.StrikePrcSelected == ApplicationConstants.N_A ? this.DerContractSelector.objDervControlVM.StrikePrcSelected : (Convert.ToDouble(this.DerContractSelector.objDervControlVM.StrikePrcSelected) * 10000).ToString()), this.DerContractSelector.objDervControlVM.VMOptionTypeSelected);
                                    // SetKey receives the found script's id as the token, together
                                    // with the currency market value. StartTask then looks the
                                    // script up again by that token.
                                    this.SetKey(MarketWatch.Exchange_ZALVITRO, BowConstants.MKT_CURRENCY_VALUE, ((ContractBase)objtemp).Id.ToString());
                                }
                                else if (this.SelectedExchange == BowConstants.EX_NSE)
                                {
                                    // The NSE lookup mirrors the ZALVITRO one with the NSE
                                    // exchange value, and the found contract's id becomes the
                                    // token for SetKey.
                                    IScript objtemp = this.mobjUtilityScript.GetScript(BowConstants.EX_NSE_VALUE, Convert.ToInt32(mobjUtilityEMS.GetMarketId(this.SelectedMarket)), this.DerContractSelector.objDervControlVM.VMselectedOption, this.DerContractSelector.objDervControlVM.InstNmChngd, this.mobjUtilityScript.GetLongExpiryDateForScript(2, this.DerContractSelector.objDervControlVM.ExpDateSelected, ApplicationConstants.DATEFMT_FOR_SEARCH), (this.DerContractSelector.objDervControlVM.StrikePrcSelected == ApplicationConstants.N_A ? this.DerContractSelector.objDervControlVM.StrikePrcSelected : (Convert.ToDouble(this.DerContractSelector.objDervControlVM.StrikePrcSelected) * 10000).ToString()), this.DerContractSelector.objDervControlVM.VMOptionTypeSelected);
                                    this.SetKey(MarketWatch.Exchange_NSE, BowConstants.MKT_CURRENCY_VALUE, ((ContractBase)objtemp).Id.ToString());
                                }
                            }

                            // Return is marked handled so it goes no further. Tab is left
                            // unhandled so keyboard navigation still sees it.
                            if (e.Key != Key.Tab)
                                e.Handled = true; // this enures the enter does not give a beeping sound
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP: ContractSelector_KeyDown()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// This function is an event handler and gets fired when enter key has been pressed on the window and property - CLOSE button has been clicked; 
        /// </summary>
        /// <param name="sender">sender of the object</param>
        /// <param name="e">property of the sender</param>
        public void Window_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Return or Tab on the window reloads only when the equity market is selected.
                // Derivative keys reach ContractSelector_KeyDown through the subscription made in
                // AssignHandlers.
                if (e.Key == Key.Return || e.Key == Key.Tab)
                {
                    if (this.SelectedMarket == MarketWatch.Market_Equity)
                        this.FormBidID1(sender, e);
                }
                else if (e.Key == Key.Escape)
                {
                    // Escape goes straight to the close handler, the same path the
                    // CloseWindowsOnEscape command takes.
                    this.CloseWindowsOnEscapeHandler(e);
                }
                else if (e.Key == Key.Add)
                {
                    // Key.Add and Key.Subtract are the numeric keypad plus and minus keys. They
                    // place buy and sell orders through the launchpad with this key event. Every
                    // other key goes to the launchpad's key mapping.
                    this.launchpad.PlaceBuyOrder(sender, e);
                }
                else if (e.Key == Key.Subtract)
                {
                    this.launchpad.PlaceSellOrder(sender, e);
                }
                else
                {
                    this.launchpad.CallKeyMappedFunction(sender, e);
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:Window_KeyDown()" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// This function is an event handler and is used to handle THE EVENT GENERATED WHILE selecting
        /// the scrips and hit ENTER for EQUITY.
        /// Processes the return and displays the Best Bid and Ask Prices.
        /// </summary>
        /// <param name="sender">sender of the keyEvents</param>
        /// <param name="e">the property in sender</param>
        private void FormBidID1(object sender, KeyEventArgs e)
        {
            try
            {

                // The equity key is recomputed from the selector and compared with both current
                // keys, so pressing Enter on the security already shown does nothing.
                string lstrKey = this.FormBidID();
                if (lstrKey != null)
                {                    
                    if (lstrKey != (this.ZALVITROKey) && lstrKey != (this.NSEKey))
                    {
                        // The equity test is repeated in EQContractSelector_KeyDown, which also
                        // marks Return handled.
                        if (SelectedMarket == MarketWatch.Market_Equity)
                            this.EQContractSelector_KeyDown(sender, e);
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP: FormBidID" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// This function is to form BID ID
        /// </summary>
        /// <returns>string form of key formed</returns>
        private string FormBidID()
        {
            IScript objtemp = null;
            ContractBase objRetFutures = null;

            try
            {
                // Both ids are computed up front and appended at the end in exchange-then-market
                // order.
                string lstrExchId = mobjUtilityEMS.GetExchangeId(this.SelectedExchange);
                string lstrMktId = mobjUtilityEMS.GetMarketId(this.SelectedMarket);

                string lstrkey = null;
                // The equity test compares the upper-cased forms of both sides. A null
                // SelectedMarket throws here, and the method returns null after logging.
                if (this.SelectedMarket.ToUpper() == BowConstants.MKT_EQUITY.ToUpper())
                {
                    // For equity the selector's ID is taken as the key's first part, with no
                    // script lookup.
                    lstrkey = this.EQContractSelector.objEQContractSelectorVM.ID;
                }
                else
                {
                    // Derivative lookups search the selected exchange by symbol, instrument,
                    // expiry, scaled strike and option type. An exchange other than ZALVITRO or
                    // NSE leaves lstrkey null, and the method returns null.
                    if (this.SelectedExchange == BowConstants.EX_ZALVITRO)
                    {
                        objRetFutures = (ContractBase)this.mobjUtilityScript.GetScript(BowConstants.EX_ZALVITRO_VALUE, Convert.ToInt32(mobjUtilityEMS.GetMarketId(this.SelectedMarket)), this.DerContractSelector.objDervControlVM.VMselectedOption, this.DerContractSelector.objDervControlVM.InstNmChngd, this.mobjUtilityScript.GetLongExpiryDateForScript(1, this.DerContractSelector.objDervControlVM.ExpDateSelected, ApplicationConstants.DATEFMT_FOR_SEARCH), (this.DerContractSelector.objDervControlVM.StrikePrcSelected == ApplicationConstants.N_A ? this.DerContractSelector.objDervControlVM.StrikePrcSelected : (Convert.ToDouble(this.DerContractSelector.objDervControlVM.StrikePrcSelected) * 10000).ToString()), this.DerContractSelector.objDervControlVM.VMOptionTypeSelected);
                        // A failed lookup returns null, so reading Id throws and the catch turns
                        // that into a null key.
                        lstrkey = objRetFutures.Id.ToString();
                    }

                    else if (this.SelectedExchange == BowConstants.EX_NSE)
                    {
                        objRetFutures = (ContractBase)this.mobjUtilityScript.GetScript(BowConstants.EX_NSE_VALUE, Convert.ToInt32(mobjUtilityEMS.GetMarketId(this.SelectedMarket)), this.DerContractSelector.objDervControlVM.VMselectedOption, this.DerContractSelector.objDervControlVM.InstNmChngd, this.mobjUtilityScript.GetLongExpiryDateForScript(2, this.DerContractSelector.objDervControlVM.ExpDateSelected, ApplicationConstants.DATEFMT_FOR_SEARCH), (this.DerContractSelector.objDervControlVM.StrikePrcSelected == ApplicationConstants.N_A ? this.DerContractSelector.objDervControlVM.StrikePrcSelected : (Convert.ToDouble(this.DerContractSelector.objDervControlVM.StrikePrcSelected) * 10000).ToString()), this.DerContractSelector.objDervControlVM.VMOptionTypeSelected);
                        lstrkey = objRetFutures.Id.ToString();
                    }
                }

                // The result is "id^exchange^market" (assuming KEY_SEPERATOR is "^"), the same
                // shape as ZALVITROKey and NSEKey, so the comparisons in the key handlers can match.
                if (lstrkey != null)
                    return lstrkey + BowConstants.KEY_SEPERATOR + lstrExchId + BowConstants.KEY_SEPERATOR + lstrMktId;
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP:FormBidID()" + ex.StackTrace + ex.Message);
            }
            // This is reached after an exception or when no key part was found, and the callers
            // treat null as nothing to load.
            return null;
        }

        /// <summary>
        /// This function is an event handler and is used to handle THE EVENT GENERATED WHILE selecting
        /// the scrips and hit ENTER for EQUITY.
        /// Processes the return and displays the Best Bid and Ask Prices.
        /// </summary>
        /// <param name="sender">sender of the keyEvents</param>
        /// <param name="e">the property in sender</param>
        public void EQContractSelector_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Only Return and Tab act, whether the call comes from FormBidID1 with the
                // window's key event or from elsewhere.
                if (e.Key == Key.Return || e.Key == Key.Tab)
                {
                    // The selector's ID is passed as the token, and SetKey leads to StartTask,
                    // which reloads both exchanges.
                    if (this.SelectedMarket == BowConstants.MKT_EQUITY)
                    {
                        if (this.SelectedExchange == BowConstants.EX_ZALVITRO)
                            this.SetKey(MarketWatch.Exchange_ZALVITRO, MarketWatch.Exchange_ZALVITRO, this.EQContractSelector.objEQContractSelectorVM.ID);
                        else if (this.SelectedExchange == BowConstants.EX_NSE)
                            this.SetKey(MarketWatch.Exchange_NSE, MarketWatch.Exchange_ZALVITRO, this.EQContractSelector.objEQContractSelectorVM.ID);
                    }

                    // Return is marked handled even when the market or exchange matched nothing.
                    // Tab never is.
                    if (e.Key != Key.Tab)
                        e.Handled = true;
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP: EQContractSelector_KeyDown()" + ex.StackTrace + ex.Message);
            }
        }
       

        /// <summary>
        /// A function that sets the value to be sent to the server
        /// </summary>
        /// <param name="pstrExchangeId">string pstrExchangeId contains exchange id</param>
        /// <param name="pstrMarketId">string pstrMarketId contains the market id</param>
        /// <param name="pstrToken">string pstrToken contains the token</param>
        private void SetData(string pstrExchangeId, string pstrMarketId, string pstrToken)
        {

        }

        /// <summary>
        /// A function that sets the value to be sent to the server
        /// </summary>
        /// <param name="pstrExchangeId">string pstrExchangeId contains exchange id</param>
        /// <param name="pstrMarketId">string pstrMarketId contains the market id</param>
        /// <param name="pstrToken">string pstrToken contains the token</param>
        public void SetKey(string pstrExchangeId, string pstrMarketId, string pstrToken)
        {
            // SetKey only forwards. All validation, lookup and reloading happen in StartTask on
            // the caller's thread.
            this.StartTask(pstrExchangeId, pstrMarketId, pstrToken);
        }

        /// <summary>
        /// Task for sekKeyValue from Cleint
        /// </summary>
        /// <param name="pstrExchangeId">exchnage Id</param>
        /// <param name="pstrMarketId">Market Id</param>
        /// <param name="pstrToken">Token Id</param>
        private void StartTask(string pstrExchangeId, string pstrMarketId, string pstrToken)
        {
            IScript objTemp = null;
            ContractBase objFuture = null;

            try
            {
                // Nothing happens unless all three inputs are non-empty and none is a placeholder:
                // N_A for exchange and market, HIPHEN for the token. When the check passes, the
                // title and a full refetch run at the end for any market, even one matching
                // neither branch below.
                if (!string.IsNullOrEmpty(pstrExchangeId) && pstrExchangeId != ApplicationConstants.N_A && !string.IsNullOrEmpty(pstrMarketId)
                    && pstrMarketId != ApplicationConstants.N_A && !string.IsNullOrEmpty(pstrToken) && pstrToken != ApplicationConstants.HIPHEN)
                {
                    // On the equity path, the token text is parsed with Convert.ToInt64 and the
                    // exchange and market with Convert.ToInt32, so non-numeric text throws here
                    // and is only logged.
                    if (pstrMarketId == BowConstants.MKT_EQUITY_VALUE)
                    {
                        // The equity script is fetched before the combos change. A missing script
                        // still changes the combos but leaves both keys as they were.
                        objTemp = this.mobjUtilityScript.GetScript(Convert.ToInt32(pstrExchangeId), Convert.ToInt64(pstrToken), Convert.ToInt32(pstrMarketId));
                        // Set the Exchange values to Combo
                        this.SelectedExchange = mobjUtilityEMS.GetExchangeString(pstrExchangeId);
                        // SelectedExchange is set first because its setter moves SelectedMarket to
                        // the first market. This line then sets the market actually requested and
                        // rebuilds the selectors for it.
                        this.SelectedMarket = mobjUtilityEMS.GetMarketString(pstrMarketId);

                        // get the current key to be shown
                        if (objTemp != null)
                        {
                            // The ISIN links the two exchanges. An empty ISIN leaves both keys and
                            // titles as they were, though data is still refetched for them. The
                            // cast to SecurityBase expects an equity script, and another type
                            // throws and is logged.
                            string pstrISIN = ((SecurityBase)objTemp).ISIN;
                            string pstrT1SettlementType = objTemp.T1SettlementType;

                            if (pstrISIN != null && pstrISIN.Trim().Length > 0)
                            {
                                // Token Format : MarketID^Token No/ISIN^Exchange ID
                                string lstrOptKeyFormat = pstrMarketId + BowConstants.KEY_SEPERATOR + pstrToken + BowConstants.KEY_SEPERATOR + pstrExchangeId;
                                if (pstrExchangeId == BowConstants.EX_ZALVITRO_VALUE.ToString())
                                {
                                    // The current key moves to pZALVITROKey before it is replaced,
                                    // so SendMessage can send the old key with false and the new
                                    // one with true.
                                    this.pZALVITROKey = this.ZALVITROKey;
                                    // The new key uses the script's own Id, ExchangeId and
                                    // MarketId, which gives the Id^ExchangeId^MarketId shape that
                                    // UpdateDataFromServer splits.
                                    this.ZALVITROKey = objTemp.Id.ToString() + BowConstants.KEY_SEPERATOR + objTemp.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objTemp.MarketId.ToString();
                                    this.ZALVITROTitle = ApplicationConstants.ZALVITRO_TITLE + objTemp.Symbol + ApplicationConstants.TOKEN_FORMAT + objTemp.Token.ToString() + ApplicationConstants.CLOSE_PAARANTHESES;
                                    this.EQContractSelector.objEQContractSelectorVM.VMEQSymSelected = objTemp.Symbol;
                                    // The NSE counterpart is looked up by ISIN, symbol and T1
                                    // settlement type. objTemp is reused, so from here on it
                                    // refers to the NSE security or is null.
                                    objTemp = this.mobjUtilityScript.GetSecurityWithISIN_No(BowConstants.EX_NSE_VALUE.ToString(), pstrISIN, objTemp.Symbol, true, pstrT1SettlementType);

                                    // An Id of 0 or less counts as not found, the same as null.
                                    if (objTemp != null && objTemp.Id > 0)
                                    {
                                        lstrOptKeyFormat = lstrOptKeyFormat + BowConstants.COMBINED_KEY_SEPERATOR + pstrMarketId + BowConstants.KEY_SEPERATOR + objTemp.Id.ToString() + BowConstants.KEY_SEPERATOR + BowConstants.EX_NSE;
                                        this.pNSEKey = this.NSEKey;
                                        this.NSEKey = objTemp.Id.ToString() + BowConstants.KEY_SEPERATOR + objTemp.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objTemp.MarketId.ToString();
                                        this.NSETitle = ApplicationConstants.NSE_TITLE + objTemp.Symbol;
                                    }
                                    else
                                    {
                                        // Without a counterpart, NSEKey and NSETitle become null,
                                        // so FetchDataFromServer skips the NSE request and the
                                        // window title carries only the ZALVITRO part.
                                        this.NSEKey = null;
                                        this.NSETitle = null;
                                    }
                                }
                                else if (pstrExchangeId == BowConstants.EX_NSE_VALUE.ToString())
                                {
                                    // An NSE selection also pushes series and symbol into the
                                    // equity selector, so its combos show the reloaded security.
                                    this.EQContractSelector.objEQContractSelectorVM.VMSelectedSerChngd = ((SecurityBase)objTemp).Series;
                                    this.EQContractSelector.objEQContractSelectorVM.VMSelectedNSymChngd = objTemp.Symbol;
                                    this.pNSEKey = this.NSEKey;
                                    this.NSEKey = objTemp.Id.ToString() + BowConstants.KEY_SEPERATOR + objTemp.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objTemp.MarketId.ToString();
                                    this.NSETitle = ApplicationConstants.NSE_TITLE + objTemp.Symbol;
                                    // Here the reverse lookup finds the ZALVITRO security with the
                                    // same ISIN and settlement type.
                                    objTemp = this.mobjUtilityScript.GetSecurityWithISIN_No(BowConstants.EX_ZALVITRO_VALUE.ToString(), pstrISIN, objTemp.Symbol, true, pstrT1SettlementType);

                                    if (objTemp != null && objTemp.Id > 0)
                                    {
                                        lstrOptKeyFormat = lstrOptKeyFormat + BowConstants.COMBINED_KEY_SEPERATOR + pstrMarketId + BowConstants.KEY_SEPERATOR + objTemp.Id.ToString() + BowConstants.KEY_SEPERATOR + BowConstants.EX_ZALVITRO;
                                        this.pZALVITROKey = this.ZALVITROKey;
                                        this.ZALVITROKey = objTemp.Id.ToString() + BowConstants.KEY_SEPERATOR + objTemp.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objTemp.MarketId.ToString();
                                        this.ZALVITROTitle = ApplicationConstants.ZALVITRO_TITLE + objTemp.Symbol + ApplicationConstants.TOKEN_FORMAT + objTemp.Token.ToString() + ApplicationConstants.CLOSE_PAARANTHESES;
                                    }
                                    else
                                    {
                                        // Without a ZALVITRO counterpart, its key and title become
                                        // null, and the ZALVITRO request is skipped.
                                        this.ZALVITROKey = null;
                                        this.ZALVITROTitle = null;
                                    }
                                }
                            }
                        }
                    }
                    else if (pstrMarketId == BowConstants.MKT_CURRENCY_VALUE) // in case of derivatives only searching token is done
                    {

                        // Set the Exchange values to Combo
                        this.SelectedExchange = mobjUtilityEMS.GetExchangeString(pstrExchangeId);
                        this.SelectedMarket = mobjUtilityEMS.GetMarketString(pstrMarketId);

                        // On the currency path the combos are set before the lookup, and the found
                        // contract's instrument, symbol, expiry, strike and option type are then
                        // pushed into the derivative selector. A null contract leaves both keys
                        // unchanged but still reaches the refetch below.
                        objFuture = (ContractBase)this.mobjUtilityScript.GetScript(Convert.ToInt32(pstrExchangeId), Convert.ToInt64(pstrToken), Convert.ToInt32(pstrMarketId));
                        // Set the Objects of Combo
                        if (objFuture != null)
                        {
                            this.DerContractSelector.objDervControlVM.VMInstrumentSelected = objFuture.InstrumentName;
                            this.DerContractSelector.objDervControlVM.VMselectedOption = objFuture.Symbol;
                            this.DerContractSelector.objDervControlVM.ExpDateSelected = objFuture.DisplayExpiryDate; // To make any hinderance, the date is in format for combo
                            // A DisplayStrikePrice of -1 leaves the strike selection untouched,
                            // and any other value is written as text.
                            if (objFuture.DisplayStrikePrice != -1)
                                this.DerContractSelector.objDervControlVM.StrikePrcSelected = objFuture.DisplayStrikePrice.ToString();
                            // An option type that is null, N_A or HIPHEN leaves the selector's
                            // option type as it was.
                            if (objFuture.OptionType != null && objFuture.OptionType != ApplicationConstants.N_A && objFuture.OptionType != ApplicationConstants.HIPHEN)
                                this.DerContractSelector.objDervControlVM.VMOptionTypeSelected = objFuture.OptionType;

                            // set the current key to be shown
                            if (objFuture.Token > 0 && objFuture.ExchangeId == BowConstants.EX_NSE_VALUE)
                            {
                                // The contract's own exchange decides which side is filled first.
                                // Its counterpart is then searched on the other exchange by
                                // market, symbol, instrument, expiry, strike and option type. A
                                // Token of 0 or less fills neither side.
                                this.pNSEKey = this.NSEKey;
                                this.NSEKey = objFuture.Id.ToString() + BowConstants.KEY_SEPERATOR + objFuture.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objFuture.MarketId.ToString();
                                this.NSETitle = ApplicationConstants.NSE_TITLE + objFuture.Symbol;
                                // objFuture is reused. If this lookup fails, the else branch below
                                // clears ZALVITROKey, and the NSE data already set is kept.
                                objFuture = (ContractBase)this.mobjUtilityScript.GetScript(BowConstants.EX_ZALVITRO_VALUE, objFuture.MarketId, objFuture.Symbol, objFuture.InstrumentName, this.mobjUtilityScript.GetLongExpiryDateForScript(1, objFuture.DisplayExpiryDate, ApplicationConstants.DATEFMT_FOR_SEARCH), objFuture.StrikePrice.ToString(), objFuture.OptionType);

                                if (objFuture != null)
                                {
                                    this.pZALVITROKey = this.ZALVITROKey;
                                    // The counterpart's key replaces ZALVITROKey only after the
                                    // old key is saved in pZALVITROKey.
                                    this.ZALVITROKey = objFuture.Id.ToString() + BowConstants.KEY_SEPERATOR + objFuture.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objFuture.MarketId.ToString();
                                    this.ZALVITROTitle = ApplicationConstants.ZALVITRO_TITLE + objFuture.Symbol + ApplicationConstants.TOKEN_FORMAT + objFuture.Token.ToString() + ApplicationConstants.CLOSE_PAARANTHESES;
                                }
                                else
                                {
                                    this.ZALVITROKey = null;
                                    this.ZALVITROTitle = null;

                                }
                            }
                            else if (objFuture.Token > 0 && objFuture.ExchangeId == BowConstants.EX_ZALVITRO_VALUE)
                            {
                                this.pZALVITROKey = this.ZALVITROKey;
                                this.ZALVITROKey = objFuture.Id.ToString() + BowConstants.KEY_SEPERATOR + objFuture.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objFuture.MarketId.ToString();
                                this.ZALVITROTitle = ApplicationConstants.ZALVITRO_TITLE + objFuture.Symbol + ApplicationConstants.TOKEN_FORMAT + objFuture.Token.ToString() + ApplicationConstants.CLOSE_PAARANTHESES;
                                // Both counterpart searches pass StrikePrice, while the selector
                                // received DisplayStrikePrice. objFuture is reused, so after this
                                // line it refers to the NSE contract or is null.
                                objFuture = (ContractBase)this.mobjUtilityScript.GetScript(BowConstants.EX_NSE_VALUE, objFuture.MarketId, objFuture.Symbol, objFuture.InstrumentName, this.mobjUtilityScript.GetLongExpiryDateForScript(2, objFuture.DisplayExpiryDate, ApplicationConstants.DATEFMT_FOR_SEARCH), objFuture.StrikePrice.ToString(), objFuture.OptionType);
                                if (objFuture != null)
                                {
                                    this.pNSEKey = this.NSEKey;
                                    this.NSEKey = objFuture.Id.ToString() + BowConstants.KEY_SEPERATOR + objFuture.ExchangeId.ToString() + BowConstants.KEY_SEPERATOR + objFuture.MarketId.ToString();
                                    this.NSETitle = ApplicationConstants.NSE_TITLE + objFuture.Symbol;
                                }
                                else
                                {
                                    this.NSEKey = null;
                                    this.NSETitle = null;

                                }
                            }
                        }
                    }
                    // The title is set first, then the refetch resets both sides and requests
                    // snapshots for whichever keys are now set.
                    this.ShowTitle();
                    this.FetchDataFromServer();
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP: StartTask" + ex.StackTrace + ex.Message);
            }
        }


        /// <summary>
        /// Displays the Title On the server
        /// </summary>
        private void ShowTitle()
        {
            // The title joins the ZALVITRO and NSE titles. A null title, left when a counterpart was
            // not found, contributes nothing.
            WindowTitle = ZALVITROTitle + ApplicationConstants.SPACE_CHAR + ApplicationConstants.SEARCH_TITLE + ApplicationConstants.SPACE_CHAR + NSETitle;
        }

        #endregion SelectionChanged implementation

        #region Update

        #region UPDATE FUNCTIONS

        /// <summary>
        /// To Update current Data with streaming data
        /// </summary>
        /// <param name="pobjMessageArrivedEventArgs">object of message Arrived Event</param>
        public void UpdateData(MessageArrivedEventArgs pobjMessageArrivedEventArgs)
        {
            // A streamed message is prefixed with NORMAL_RESPONSE so RecordHelper splits it like a
            // servlet response. Its fields then sit in record RECORD_POSITION_UPDATE (2), six
            // places lower than in a snapshot. For example, the first bid quantity, field 21 in a
            // snapshot, is field 15 here, while the exchange stays in field 2.
            try
            {
                //updating each depth returned by the exchnage
                string lstrResponse = ApplicationConstants.NORMAL_RESPONSE + pobjMessageArrivedEventArgs.MessageString;
                RecordHelper recordHelper = new RecordHelper(lstrResponse);

                int lintRequiredPosition = this.RECORD_POSITION_UPDATE;
                int lintDisplacement = this.DISPLACEMENT_UPDATE;

                string strField;

                #region Update for ZALVITRO

                // A record for neither exchange skips both branches, but ShowFinalData below still
                // rebuilds the ladders.
                if (recordHelper.getField(lintRequiredPosition, 2) == MarketWatch.Exchange_ZALVITRO)
                    {
                    // The five ZALVITRO levels are built only when the list is empty, after
                    // ResetZALVITRO or before any snapshot. Otherwise each message updates the
                    // existing models in place, so a field sent as N_A keeps its previous value.
                    if(this.ObjAllBidsCollectionZALVITRO.Count <= 0)
                    { 

                        this.ObjAllBidsCollectionZALVITRO.Clear();
                        this.ObjAllAsksCollectionZALVITRO.Clear();

                        for (int x = 0; x < 5; x++) // default depth for ZALVITRO, In future consider the depth from servlet
                        {
                            BidModel obModelBid = new BidModel();
                            obModelBid.BidExchange = BowConstants.EX_ZALVITRO_VALUE.ToString();
                            this.ObjAllBidsCollectionZALVITRO.Add(obModelBid);

                            AskModel obModelAsk = new AskModel();
                            obModelAsk.AskExchange = BowConstants.EX_ZALVITRO_VALUE.ToString();
                            this.ObjAllAsksCollectionZALVITRO.Add(obModelAsk);
                        }
                    }

                    // Quantities are processed before prices and order counts because those later
                    // checks read the same level's quantity. A zero quantity becomes null, and the
                    // price and order count of that level then become null too, which drops the
                    // level in ShowFinalData.
                    strField = recordHelper.getField(lintRequiredPosition, 21 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionZALVITRO[0].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[0].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 24 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionZALVITRO[1].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[1].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 27 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionZALVITRO[2].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[2].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 30 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionZALVITRO[3].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[3].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 33 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionZALVITRO[4].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[4].BidQty = null;
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 22 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        // A zero price also becomes null even when the quantity is set.
                        // ShowFinalData's zero test on the converted price then drops that level.
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[0].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[0].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionZALVITRO[0].BidPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 25 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[1].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[1].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionZALVITRO[1].BidPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 28 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[2].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[2].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionZALVITRO[2].BidPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 31 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[3].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[3].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionZALVITRO[3].BidPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 34 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[4].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[4].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionZALVITRO[4].BidPrice = null;
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 23 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        // Order counts follow the quantity too. A level with a quantity but a zero
                        // order count gets a null order count and fails the filter in
                        // ShowFinalData.
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[0].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[0].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[0].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 26 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[1].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[1].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[1].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 29 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[2].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[2].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[2].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 32 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[3].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[3].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[3].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 35 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionZALVITRO[4].BidQty != null)
                            this.ObjAllBidsCollectionZALVITRO[4].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionZALVITRO[4].BidOrd = null;
                    }

                    // ZALVITRO ask quantities are tested as doubles first, so "0.0" counts as
                    // zero. A non-zero decimal passes the test and then throws in Convert.ToInt64.
                    strField = recordHelper.getField(lintRequiredPosition, 36 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                            this.ObjAllAsksCollectionZALVITRO[0].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[0].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 39 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                            this.ObjAllAsksCollectionZALVITRO[1].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[1].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 42 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                            this.ObjAllAsksCollectionZALVITRO[2].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[2].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 45 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                            this.ObjAllAsksCollectionZALVITRO[3].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[3].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 48 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                            this.ObjAllAsksCollectionZALVITRO[4].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[4].AskQty = null;
                    }

                    // Ask prices follow the bid rule: null whenever the price is zero or the
                    // level's quantity was nulled above.
                    strField = recordHelper.getField(lintRequiredPosition, 37 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[0].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[0].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionZALVITRO[0].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 40 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[1].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[1].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionZALVITRO[1].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 43 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        this.ObjAllAsksCollectionZALVITRO[2].AskPrice = strField;
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[2].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[2].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionZALVITRO[2].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 46 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[3].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[3].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionZALVITRO[3].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 49 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[4].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[4].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionZALVITRO[4].AskPrice = null;
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 38 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[0].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[0].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[0].AskOrd = null;

                    }
                    strField = recordHelper.getField(lintRequiredPosition, 41 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[1].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[1].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[1].AskOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 44 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[2].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[2].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[2].AskOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 47 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[3].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[3].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[3].AskOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 50 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionZALVITRO[4].AskQty != null)
                            this.ObjAllAsksCollectionZALVITRO[4].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionZALVITRO[4].AskOrd = null;
                    }

                    // Every streamed ZALVITRO summary value, from LTP, ATP, open and close to
                    // volume and both totals, keeps its previous value when the update carries
                    // zero or N_A.
                    strField = recordHelper.getField(lintRequiredPosition, 14 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.BSELTP = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 20 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.BSEATP = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 54 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.ZALVITROOpenPrice = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 53 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.ZALVITROClosePrice = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 13 - lintDisplacement).Trim();
                    // A zero streamed volume is ignored, so the last non-zero value stays until
                    // ResetZALVITRO sets it to 0.
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.ZALVITROVolume = Convert.ToInt64(strField);
                        }
                    }

                    // A streamed total of zero is ignored, so TotalBids falls only when another
                    // non-zero total arrives or a reset zeroes it.
                    strField = recordHelper.getField(lintRequiredPosition, 51 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.ZALVITROTotalBidQuantity = Convert.ToInt64(strField);
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 52 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.ZALVITROTotalAskQuantity = Convert.ToInt64(strField);
                        }
                    }

                }

                #endregion Update for ZALVITRO


                #region Update for NSE

                else if (recordHelper.getField(lintRequiredPosition, 2) == MarketWatch.Exchange_NSE)
                {
                    // Same lazy build as for ZALVITRO: the NSE levels are created once and then updated
                    // in place.
                    if(this.ObjAllBidsCollectionNSE.Count <= 0)
                    // Clear ONLY FIRST TIME OR when new depth data comes
                    { 

                        this.ObjAllBidsCollectionNSE.Clear();
                        this.ObjAllAsksCollectionNSE.Clear();

                        for (int x = 0; x < 5; x++) // default depth for NSE, In future consider the depth from servlet
                        {
                            BidModel obModelBid = new BidModel();
                            obModelBid.BidExchange = BowConstants.EX_NSE_VALUE.ToString();
                            this.ObjAllBidsCollectionNSE.Add(obModelBid);

                            AskModel obModelAsk = new AskModel();
                            obModelAsk.AskExchange = BowConstants.EX_NSE_VALUE.ToString();
                            this.ObjAllAsksCollectionNSE.Add(obModelAsk);
                        }
                    }

                    // NSE quantities use the same null-on-zero rule as ZALVITRO and are written
                    // before prices and order counts for the same reason.
                    strField = recordHelper.getField(lintRequiredPosition, 21 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionNSE[0].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[0].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 24 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionNSE[1].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[1].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 27 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionNSE[2].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[2].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 30 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionNSE[3].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[3].BidQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 33 - lintDisplacement).Trim(); // BID Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllBidsCollectionNSE[4].BidQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[4].BidQty = null;
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 22 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        // NSE bid prices become N_A rather than null. When the quantity was
                        // nulled, the level still leaves the ladder through its null quantity.
                        // When only the price is zero, the row can still be shown with N_A and
                        // sorts as 0.
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionNSE[0].BidQty != null)
                            this.ObjAllBidsCollectionNSE[0].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionNSE[0].BidPrice = ApplicationConstants.N_A;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 25 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionNSE[1].BidQty != null)
                            this.ObjAllBidsCollectionNSE[1].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionNSE[1].BidPrice = ApplicationConstants.N_A;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 28 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionNSE[2].BidQty != null)
                            this.ObjAllBidsCollectionNSE[2].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionNSE[2].BidPrice = ApplicationConstants.N_A;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 31 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionNSE[3].BidQty != null)
                            this.ObjAllBidsCollectionNSE[3].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionNSE[3].BidPrice = ApplicationConstants.N_A;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 34 - lintDisplacement).Trim(); // BID Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllBidsCollectionNSE[4].BidQty != null)
                            this.ObjAllBidsCollectionNSE[4].BidPrice = strField;
                        else
                            this.ObjAllBidsCollectionNSE[4].BidPrice = ApplicationConstants.N_A;
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 23 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        // NSE bid order counts use null, like ZALVITRO's, even though NSE bid
                        // prices use N_A.
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionNSE[0].BidQty != null)
                            this.ObjAllBidsCollectionNSE[0].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[0].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 26 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionNSE[1].BidQty != null)
                            this.ObjAllBidsCollectionNSE[1].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[1].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 29 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionNSE[2].BidQty != null)
                            this.ObjAllBidsCollectionNSE[2].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[2].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 32 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionNSE[3].BidQty != null)
                            this.ObjAllBidsCollectionNSE[3].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[3].BidOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 35 - lintDisplacement).Trim(); // BID Ord
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllBidsCollectionNSE[4].BidQty != null)
                            this.ObjAllBidsCollectionNSE[4].BidOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllBidsCollectionNSE[4].BidOrd = null;
                    }
                    
                    // NSE ask quantities are tested with Convert.ToInt64 directly, unlike the
                    // ZALVITRO asks.
                    strField = recordHelper.getField(lintRequiredPosition, 36 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllAsksCollectionNSE[0].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[0].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 39 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllAsksCollectionNSE[1].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[1].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 42 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllAsksCollectionNSE[2].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[2].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 45 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllAsksCollectionNSE[3].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[3].AskQty = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 48 - lintDisplacement).Trim(); // ASK Qty
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0)
                            this.ObjAllAsksCollectionNSE[4].AskQty = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[4].AskQty = null;
                    }

                    // NSE ask prices use null like both ZALVITRO ladders, so only NSE bid prices
                    // use N_A.
                    strField = recordHelper.getField(lintRequiredPosition, 37 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionNSE[0].AskQty != null)
                            this.ObjAllAsksCollectionNSE[0].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionNSE[0].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 40 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionNSE[1].AskQty != null)
                            this.ObjAllAsksCollectionNSE[1].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionNSE[1].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 43 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionNSE[2].AskQty != null)
                            this.ObjAllAsksCollectionNSE[2].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionNSE[2].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 46 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionNSE[3].AskQty != null)
                            this.ObjAllAsksCollectionNSE[3].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionNSE[3].AskPrice = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 49 - lintDisplacement).Trim(); // ASK Price
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0 && this.ObjAllAsksCollectionNSE[4].AskQty != null)
                            this.ObjAllAsksCollectionNSE[4].AskPrice = strField;
                        else
                            this.ObjAllAsksCollectionNSE[4].AskPrice = null;
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 38 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionNSE[0].AskQty != null)
                            this.ObjAllAsksCollectionNSE[0].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[0].AskOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 41 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionNSE[1].AskQty != null)
                            this.ObjAllAsksCollectionNSE[1].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[1].AskOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 44 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionNSE[2].AskQty != null)
                            this.ObjAllAsksCollectionNSE[2].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[2].AskOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 47 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionNSE[3].AskQty != null)
                            this.ObjAllAsksCollectionNSE[3].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[3].AskOrd = null;
                    }
                    strField = recordHelper.getField(lintRequiredPosition, 50 - lintDisplacement).Trim(); // ASK ORD
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToInt64(strField) != 0 && this.ObjAllAsksCollectionNSE[4].AskQty != null)
                            this.ObjAllAsksCollectionNSE[4].AskOrd = Convert.ToInt64(strField);
                        else
                            this.ObjAllAsksCollectionNSE[4].AskOrd = null;
                    }

                    // Streamed NSE summaries skip zeros, unlike the NSE snapshot, which stores
                    // them. A zero last price on the stream leaves the last one shown.
                    strField = recordHelper.getField(lintRequiredPosition, 14 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.NSELTP = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 20 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.NSEATP = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 54 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.NSEOpenPrice = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 53 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.NSEClosePrice = strField;
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 13 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            // A streamed volume of zero is ignored here, while the NSE snapshot
                            // would store it and lower ConsolidatedVolume.
                            this.NSEVolume = Convert.ToInt64(strField);
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 51 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.NSETotalBidQuantity = Convert.ToInt64(strField);
                        }
                    }

                    strField = recordHelper.getField(lintRequiredPosition, 52 - lintDisplacement).Trim();
                    if (strField != ApplicationConstants.N_A)
                    {
                        if (Convert.ToDouble(strField) != 0)
                        {
                            this.NSETotalAskQuantity = Convert.ToInt64(strField);
                        }
                    }

                }
                #endregion Update for NSE
                // Every streamed record rebuilds the merged ladders and recomputes totals,
                // percentages, VWAPs and best keys, even a record that matched neither exchange.
                this.ShowFinalData();
            }
            catch (Exception ex)
            {
                // A throw leaves the fields before it applied to the live models and skips
                // ShowFinalData, so the display shows them only after the next record that
                // completes.
                Logger.WriteLog("Exception ON ConsiliadatedMBPVM: UpdateData:" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Changed the Depth and sets for display of rows
        /// </summary>
        /// <param name="sender">object of ready event to retrive the object.</param>
        /// <param name="e">contains execution that is executed on ready.</param>
        public void CmbDepth_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            try
            {
                // The first added item is read as a ContentControl whose Content text is the
                // depth, so an item reading "5" limits each ladder to five rows. Any cast or parse
                // failure is logged, and intRequiredDepth keeps its previous value.
                this.intRequiredDepth = Convert.ToInt32(((ContentControl)((object[])e.AddedItems)[0]).Content.ToString());
                // Only the local trim changes, and no new request is sent. The two five-level
                // lists of each side supply at most ten rows, so a larger depth shows ten.
                this.ShowFinalData();
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBP.xaml.cs: CmbDepth_SelectionChanged:" + ex.StackTrace + ex.Message);
            }
        }

        #endregion UPDATE FUNCTIONS

        #endregion Update

        #region Binding Variables and Methods

        /// <summary>
        /// Holds Bid collections and shows the required Records
        /// </summary>
        public ObservableCollection<BidModel> ObjBidsCollection
        {
            get
            {
                return this.objBidsCollection;
            }

            set
            {
                // The setter raises no change notice. Clear on the existing instance, as in
                // FetchDataFromServer, reaches the view through the collection's own events, but a
                // replacement made here does not.
                this.objBidsCollection = value;
            }
        }

        /// <summary>
        /// Holds Ase collections and shows the required Records
        /// </summary>
        public ObservableCollection<AskModel> ObjAsksCollection
        {
            get
            {
                return this.objAsksCollection;
            }

            set
            {
                // Same rule as ObjBidsCollection: replacing the collection needs an explicit
                // NotifyPropertyChanged.
                this.objAsksCollection = value;
            }
        }

        /// <summary>
        /// Stores The Quantity of BID ZALVITRO side
        /// </summary>        
        public long ZALVITROTotalBidQuantity
        {
            get
            {
                return this.mlngZALVITROTotalBidQuantity;
            }

            set
            {
                // Written by both parsers and zeroed by ResetZALVITRO. ShowFinalData adds it to
                // NSETotalBidQuantity to form TotalBids and the percentage split.
                this.mlngZALVITROTotalBidQuantity = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSETOTALBIDQUANTITY);
            }
        }

        /// <summary>
        /// Stores The Percentage of BID ZALVITRO side , feature was removed but left for implementation scope
        /// </summary>        
        public string ZALVITROTotalBidPercentage
        {
            get
            {
                return this.mstrZALVITROTotalBidPercentage;
            }

            set
            {
                // N_A is ignored, but the notification still fires. ResetZALVITRO and ResetNSE
                // therefore leave the last percentage in place.
                if (value != ApplicationConstants.N_A)
                    this.mstrZALVITROTotalBidPercentage = value;

                this.NotifyPropertyChanged(ApplicationConstants.BSETOTALBIDPERCENTAGE);
            }
        }

        /// <summary>
        /// Stores The Quantity of BID NSE side
        /// </summary>
        public long NSETotalBidQuantity
        {
            get
            {
                return this.mlngNSETotalBidQuantity;
            }

            set
            {
                // Zeroed by ResetNSE. The NSE snapshot stores even a zero here, while the stream
                // ignores zero.
                this.mlngNSETotalBidQuantity = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSETOTALBIDQUANTITY);
            }
        }

        /// <summary>
        /// Stores The Percentage of BID NSE side , feature was removed but left for implementation scope
        /// </summary>
        public string NSETotalBidPercentage
        {
            get
            {
                return this.mstrNSETotalBidPercentage;
            }

            set
            {
                // CalculatePercentages writes NSETotalBidQuantity over TotalBids times 100, so 700
                // of 1000 gives 70.
                if (value != ApplicationConstants.N_A)
                    this.mstrNSETotalBidPercentage = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSETOTALBIDPERCENTAGE);
            }
        }

        /// <summary>
        /// Stores The Quantity of Ask ZALVITRO side
        /// </summary>
        public long ZALVITROTotalAskQuantity
        {
            get
            {
                return this.mlngZALVITROTotalAskQuantity;
            }

            set
            {
                // Added to NSETotalAskQuantity to form TotalAsks. Both parsers skip zero for
                // ZALVITRO, so only ResetZALVITRO brings it to 0.
                this.mlngZALVITROTotalAskQuantity = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSETOTALASKQUANTITY);
            }
        }

        /// <summary>
        /// Stores The Percentage of ASK ZALVITRO side , feature was removed but left for implementation scope
        /// </summary>
        public string ZALVITROTotalAskPercentage
        {
            get
            {
                return this.mstrZALVITROTotalAskPercentage;
            }

            set
            {
                // CalculatePercentages writes ZALVITROTotalAskQuantity over TotalAsks times 100
                // here. When TotalAsks is 0 the resulting text is not N_A, so it is stored.
                if (value != ApplicationConstants.N_A)
                    this.mstrZALVITROTotalAskPercentage = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSETOTALASKPERCENTAGE);
            }
        }

        /// <summary>
        /// Stores The Quantity of ASK NSE side
        /// </summary>
        public long NSETotalAskQuantity
        {
            get
            {
                return this.mlngNSETotalAskQuantity;
            }

            set
            {
                // Zeroed by ResetNSE and set from field 52, which is field 46 on the stream. The
                // snapshot stores zero and the stream does not.
                this.mlngNSETotalAskQuantity = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSETOTALASKQUANTITY);
            }
        }

        /// <summary>
        /// Stores The Percentage of ASK NSE side , feature was removed but left for implementation scope
        /// </summary>
        public string NSETotalAskPercentage
        {
            get
            {
                return this.mstrNSETotalAskPercentage;
            }

            set
            {
                // Receives NSETotalAskQuantity's share of TotalAsks, so 750 of 1000 asks gives 75.
                if (value != ApplicationConstants.N_A)
                    this.mstrNSETotalAskPercentage = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSETOTALASKPERCENTAGE);
            }
        }

        /// <summary>
        /// Holds Total Valeues of BID AND ASK for Displsying AND Calculating
        /// </summary>
        public long TotalAvailableBids
        {
            get { return this.mlngTotalAvailableBids; }
            // Sum of the quantities in the displayed bid rows, set by SetValuesForBest.
            // CalculateAndSetVWAP divides by it and skips the consolidated value when it is 0.
            set { this.mlngTotalAvailableBids = value; this.NotifyPropertyChanged(ApplicationConstants.TOTALAVAILABLEBIDS); }
        }

        /// <summary>
        /// Holds Total Valeues of BID AND ASK for Displsying AND Calculating
        /// </summary>
        public long TotalAvailableAsks
        {
            get { return this.mlngTotalAvailableAsks; }
            // Sum of the displayed ask quantities. It follows intRequiredDepth because it is
            // summed after the ladder is trimmed.
            set { this.mlngTotalAvailableAsks = value; this.NotifyPropertyChanged(ApplicationConstants.TOTALAVAILABLEASKS); }
        }

        /// <summary>
        /// Holds Volume quantity of ZALVITRO side
        /// </summary>
        public long ZALVITROVolume
        {
            get
            {
                return this.mlngZALVITROVolume;
            }

            set
            {
                // ConsolidatedVolume does not follow this setter. It is recomputed only in
                // ShowFinalData, so after a direct write here it lags until the next rebuild.
                this.mlngZALVITROVolume = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSEVOLUME);
            }
        }

        /// <summary>
        /// Holds volume quantity of NSE side
        /// </summary>
        public long NSEVolume
        {
            get
            {
                return this.mlngNSEVolume;
            }

            set
            {
                // Zeroed by ResetNSE. The NSE snapshot may also store 0, which the stream never
                // does.
                this.mlngNSEVolume = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSEVOLUME);
            }
        }

        /// <summary>
        /// Holds the Open price of ZALVITRO side
        /// </summary>
        public string ZALVITROOpenPrice
        {
            get
            {
                return this.mstrZALVITROOpenPrice;
            }

            set
            {
                // The open price stays as text. Both parsers ignore zero for ZALVITRO, and
                // ResetZALVITRO writes N_A.
                this.mstrZALVITROOpenPrice = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSEOPENPRICE);
            }
        }

        /// <summary>
        /// Holds the Total BID Qty
        /// </summary>
        public long TotalBids
        {
            get
            {
                return this.mlngTotalBids;
            }

            set
            {
                // Set by SetTotalValues from the two exchanges' total bid quantities, then used as
                // the divisor of both bid percentages.
                this.mlngTotalBids = value;
                this.NotifyPropertyChanged(ApplicationConstants.TOTALBIDS);
            }
        }

        /// <summary>
        /// Holds the Total ASK Qty
        /// </summary>
        public long TotalAsks
        {
            get
            {
                return this.mlngTotalAsks;
            }

            set
            {
                // The divisor for both ask percentages, so totals of 250 and 750 make it 1000.
                this.mlngTotalAsks = value;
                this.NotifyPropertyChanged(ApplicationConstants.TOTALASKS);
            }
        }

        /// <summary>
        /// Holds the Consolidated Volume
        /// </summary>
        public long ConsolidatedVolume
        {
            get
            {
                return this.mlngConsolidatedVolume;
            }

            set
            {
                // Written by SetVolume on every ShowFinalData and zeroed by both resets.
                this.mlngConsolidatedVolume = value;
                this.NotifyPropertyChanged(ApplicationConstants.CONSOLIDATEDVOLUME);
            }
        }

        /// <summary>
        /// Holds the Open Price offered by NSE
        /// </summary>
        public string NSEOpenPrice
        {
            get
            {
                return this.mstrNSEOpenPrice;
            }

            set
            {
                // The NSE snapshot writes any non-N_A text here, zero included, and the stream
                // skips zero.
                this.mstrNSEOpenPrice = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSEOPENPRICE);
            }
        }

        /// <summary>
        /// Holds the LTP of ZALVITRO side
        /// </summary>
        public string BSELTP
        {
            get
            {
                return this.mstrBSELTP;
            }

            set
            {
                // Stored as received text. The ZALVITRO snapshot and stream both skip zero, and
                // ResetZALVITRO writes N_A.
                this.mstrBSELTP = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSEBSELTP);
            }
        }

        /// <summary>
        /// Holds the LTP of NSE side
        /// </summary>
        public string NSELTP
        {
            get
            {
                return this.mstrNSELTP;
            }

            set
            {
                // ResetNSE writes N_A. The snapshot stores any non-N_A text, and the stream skips
                // zero.
                this.mstrNSELTP = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSENSELTP);
            }
        }

        /// <summary>
        /// Holds the AVG Trade Price  of ZALVITRO side
        /// </summary>
        public string BSEATP
        {
            get
            {
                return this.mstrBSEATP;
            }

            set
            {
                // ZALVITRO average trade price from field 20, which is field 14 on the stream,
                // with the same zero and reset rules as BSELTP.
                this.mstrBSEATP = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSEATP);
            }
        }

        /// <summary>
        /// Holds the AVG Trade Price of  NSE
        /// </summary>
        public string NSEATP
        {
            get
            {
                return this.mstrNSEATP;
            }

            set
            {
                // NSE average trade price from the same field. ResetNSE writes N_A, and only the
                // stream skips zero.
                this.mstrNSEATP = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSEATP);
            }
        }

        /// <summary>
        /// Holds the Close Price offered by ZALVITRO
        /// </summary>
        public string ZALVITROClosePrice
        {
            get
            {
                return this.mstrZALVITROClosePrice;
            }

            set
            {
                // ZALVITRO close price from field 53, which is field 47 on the stream. Zero is
                // ignored on both paths.
                this.mstrZALVITROClosePrice = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSECLOSEPRICE);
            }
        }

        /// <summary>
        /// Holds the Close of offered NSE
        /// </summary>
        public string NSEClosePrice
        {
            get
            {
                return this.mstrNSEClosePrice;
            }

            set
            {
                // NSE close price from the same field. The snapshot stores zero and the stream
                // skips it.
                this.mstrNSEClosePrice = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSECLOSEPRICE);
            }
        }

        /// <summary>
        /// Holds BID VWAP of ZALVITRO for Better/Best
        /// </summary>
        public string ZALVITROBidVWAP
        {
            get
            {
                return this.mstrZALVITROBidVWAP;
            }

            set
            {
                // ResetZALVITRO writes N_A here. CalculateAndSetVWAP replaces it only when the
                // ZALVITRO rows it sums have a positive quantity.
                this.mstrZALVITROBidVWAP = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSEBIDVWAP);
            }
        }

        /// <summary>
        /// Holds ASK VWAP of ZALVITRO for Better/Best
        /// </summary>
        public string ZALVITROAskVWAP
        {
            get
            {
                return this.mstrZALVITROAskVWAP;
            }

            set
            {
                // Reset to N_A by ResetZALVITRO, and otherwise written only by CalculateAndSetVWAP
                // when its quantity sum is positive.
                this.mstrZALVITROAskVWAP = value;
                this.NotifyPropertyChanged(ApplicationConstants.BSEASKVWAP);
            }
        }

        /// <summary>
        /// Holds BID VWAP of NSE for Better/Best
        /// </summary>
        public string NSEBidVWAP
        {
            get
            {
                return this.mstrNSEBidVWAP;
            }

            set
            {
                // Reset to N_A by ResetNSE. CalculateAndSetVWAP writes it only for a positive NSE
                // quantity sum.
                this.mstrNSEBidVWAP = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSEBIDVWAP);
            }
        }
        /// <summary>
        /// Holds ASK VWAP of NSE for Better/Best
        /// </summary>
        public string NSEAskVWAP
        {
            get
            {
                return this.mstrNSEAskVWAP;
            }
            set
            {
                // Same reset and write rule as NSEBidVWAP. A ladder with no NSE rows keeps the
                // last value.
                this.mstrNSEAskVWAP = value;
                this.NotifyPropertyChanged(ApplicationConstants.NSEASKVWAP);
            }

        }
        /// <summary>
        /// Holds Consolidated BID VWAP
        /// </summary>
        public string ConsolidatedBidVWAP
        {
            get
            {
                return this.mstrConsolidatedBidVWAP;
            }

            set
            {
                // Both resets write N_A. CalculateAndSetVWAP writes a pooled value over both
                // exchanges only when the matching displayed total is above zero.
                this.mstrConsolidatedBidVWAP = value;
                this.NotifyPropertyChanged(ApplicationConstants.CONSOLIDATEDBIDVWAP);
            }
        }

        /// <summary>
        /// Holds Consolidated ASK VWAP
        /// </summary>
        public string ConsolidatedAskVWAP
        {
            get
            {
                return this.mstrConsolidatedAskVWAP;
            }

            set
            {
                // Same rule as ConsolidatedBidVWAP, so an empty opposite ladder leaves the
                // previous value in place.
                this.mstrConsolidatedAskVWAP = value;
                this.NotifyPropertyChanged(ApplicationConstants.CONSOLIDATEDASKVWAP);
            }
        }

        /// <summary>
        /// gets button buy 1 value
        /// </summary>
        public RelayCommand btnBuyClick
        {
            get
            {
                // The command is created on first read and cached, so the button executes the same
                // RelayCommand instance each time.
                return this.btnBuyClickCommand ?? (this.btnBuyClickCommand = new RelayCommand(this.btnBuyClickCommandHandler));
            }
        }

        /// <summary>
        /// gets button Sell 1 value
        /// </summary>
        public RelayCommand btnSellClick
        {
            get
            {
                // Created and cached the same way as the buy command.
                return this.btnSellClickCommand ?? (this.btnSellClickCommand = new RelayCommand(this.btnSellClickCommandHandler));
            }
        }

        /// <summary>
        /// gets button Color Settings Command Handler
        /// </summary>
        public RelayCommand btnColorSettingsClick
        {
            get
            {
                return this.btnColorSettingsClickCommand ?? (this.btnColorSettingsClickCommand = new RelayCommand(this.btnColorSettingsCommandHandler));
            }
        }
        #endregion

        #region Button Binding Command Handler

        /// <summary>
        /// Handles click event for Color settings
        /// </summary>
        /// <param name="obj">object for the information</param>
        private void btnColorSettingsCommandHandler(object obj)
        {
            try
            {
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception ON ConsolidatedMBPVM:btnColorSettingsCommandHandler(): " + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// command handler bfro sellign
        /// </summary>
        /// <param name="obj">object for retrieving information</param>
        private void btnSellClickCommandHandler(object obj)
        {
            // The sell button passes null for both sender and event arguments, while
            // Window_KeyDown's keypad path passes the real key event.
            launchpad.PlaceSellOrder(null,null);
        }

        /// <summary>
        /// command handler bfor buying
        /// </summary>
        /// <param name="obj">object for retrieving information</param>
        private void btnBuyClickCommandHandler(object obj)
        {
            // Buy goes through the private PlaceBuyOrder wrapper, which calls the launchpad with
            // null arguments, as the sell button does directly.
            this.PlaceBuyOrder(null);
        }

        /// <summary>
        /// command handler bfor buying
        /// </summary>
        /// <param name="obj">object for retrieving information</param>
        private void PlaceBuyOrder(object obj)
        {
            launchpad.PlaceBuyOrder(null, null);
        }

        #endregion Button Binding Command Handler
    }
}
#pragma warning restore 1591
