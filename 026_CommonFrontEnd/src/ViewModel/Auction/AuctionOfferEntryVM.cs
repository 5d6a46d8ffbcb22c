/*
 * Drives the auction offer entry window. It keeps the auction scrip code and scrip id selections
 * in step with each other and with AuctionDetVM, and shows the chosen scrip's quantity, lot, tick,
 * closing, floor and ceiling rates. It validates and submits offers, and paints the touchline and
 * equity last traded price from the broadcast memories. One shared instance is reached through
 * GetInstance, and its constructor fills both pick lists from MainWindowVM.AuctionMaster and hooks
 * the order reply event and the static AuctionOfferEntryTouchLine action. Selecting a code or a
 * name runs UpdateWindowFields, which sets the other selection and refreshes the detail fields.
 * Execute turns the text fields into an AuctionOrderModel with rates scaled by 100, and
 * addbuttonenable stays false from submission until a validation failure, an exception or a
 * matching reply turns it back on.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.ViewModel.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.Auction;
using BroadcastReceiver;
using BroadcastMaster;
using SubscribeList;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Auction;
using MessageBox = System.Windows.MessageBox;

namespace CommonFrontEnd.ViewModel.Auction
{
    // 026's texts, not the StringConstants of 008 in the global namespace, which would hide them;
    // the auction picture of the broadcast memory.
    using StringConstants = CommonFrontEnd.Common.StringConstants;
    using AUCTIONMPBDETNFCAST = BroadcastReceiver.AUCTIONMPBDETNFCAST;
    /// <summary>
    /// Every bound property setter raises NotifyPropertyChanged with its own name on each
    /// assignment, even when the new value equals the old one, so bindings refresh every time.
    /// </summary>
    public class AuctionOfferEntryVM : BaseViewModel
    {
        /// <summary>
        /// Holds the ScripId_ca of each auction master entry in dictionary enumeration order; the
        /// constructor makes entry 0 the first selection.
        /// </summary>
        private ObservableCollection<string> _ScripNameCollection = new ObservableCollection<string>();

        /// <summary>
        /// Holds each auction master code as text in the same order as the name list; the five-lakh
        /// key handler looks up typed codes here.
        /// </summary>
        private ObservableCollection<string> _ScripCodeCollection = new ObservableCollection<string>();

        //keypress
        int TextCounterindex = 0;
        /// <summary>
        /// Clears the typed digit buffer once ScripSearchTimeInterval has elapsed after the first
        /// digit of a burst; the constructor replaces this instance and attaches OnTimedEvent and
        /// the interval.
        /// </summary>
        System.Timers.Timer _ScripCodetexttimer = new System.Timers.Timer();
        /// <summary>
        /// Digits typed so far while five-lakh mode is on; OnTimedEvent or any non-digit key
        /// empties it.
        /// </summary>
        string ScripCodestring = string.Empty;
        /// <summary>
        /// Last code derived from ScripCodestring by the key handler.
        /// </summary>
        long ScripCode = 0;
        /// <summary>
        /// The offer window, looked up once in Application.Current.Windows by the rate and quantity
        /// key commands and reused on later calls.
        /// </summary>
        private static CommonFrontEnd.View.Auction.AuctionOfferEntry _objAuctionOfferEntry;
        private static AuctionOfferEntryVM _objAuctionOfferEntryVM = null;
        /// <summary>
        /// Static hook that the constructor subscribes UpdateTouchlineValueinAuctionScreen to, so
        /// any caller that invokes it with a ScripDetails repaints this window.
        /// </summary>
        public static Action<BroadcastReceiver.ScripDetails> AuctionOfferEntryTouchLine;
        private string _ErrorMsg = string.Empty;
        /// <summary>
        /// Starts from the saved default in UtilityAuctionDetails; the isFiveLacSelected setter
        /// writes changes back there.
        /// </summary>
        private bool _isFiveLacSelected = UtilityAuctionDetails.GetInstance.Default5LChecked_AuctionOfferWindow;
        /// <summary>
        /// Scratch message passed by ref into each Validations call; an empty string after a call
        /// means that check passed.
        /// </summary>
        private string ErrorMsg1 = string.Empty;
        /// <summary>
        /// Filled by ref from the Validations calls; Execute compares it with
        /// StringConstants.AuctionOrderName to choose between a yes/no prompt and a hard stop.
        /// </summary>
        private string ScripName = string.Empty;

        /// <summary>
        /// Creates the instance on the first read; the setter lets callers replace or clear it,
        /// after which the next read builds a fresh one through the constructor.
        /// </summary>
        public static AuctionOfferEntryVM GetInstance
        {
            get
            {
                if (_objAuctionOfferEntryVM == null)
                {
                    _objAuctionOfferEntryVM = new AuctionOfferEntryVM();
                }
                return _objAuctionOfferEntryVM;
            }
            set
            {
                _objAuctionOfferEntryVM = value;
            }
        }

        public ObservableCollection<string> ScripNameCollection
        {
            get { return _ScripNameCollection; }
            set { _ScripNameCollection = value; NotifyPropertyChanged("ScripNameCollection"); }
        }

        public ObservableCollection<string> ScripCodeCollection
        {
            get { return _ScripCodeCollection; }
            set { _ScripCodeCollection = value; NotifyPropertyChanged("ScripCodeCollection"); }
        }

        /// <summary>
        /// Window title text built by Prepare_Auction_Window_Headers in the constructor.
        /// </summary>
        private string _AuctionOfferEntryHeader;
        public string AuctionOfferEntryHeader
        {
            get { return _AuctionOfferEntryHeader; }
            set { _AuctionOfferEntryHeader = value; NotifyPropertyChanged("AuctionOfferEntryHeader"); }
        }

        /// <summary>
        /// Best buy/sell text for the selected scrip, rebuilt by
        /// UpdateTouchlineValueinAuctionScreen in the style the user picked.
        /// </summary>
        private string _TouchlineValue;
        public string TouchlineValue
        {
            get { return _TouchlineValue; }
            set { _TouchlineValue = value; NotifyPropertyChanged("TouchlineValue"); }
        }

        /// <summary>
        /// Message line of the window; validation failures, reply texts and key command errors all
        /// land here.
        /// </summary>
        public string ErrorMsg
        {
            get { return _ErrorMsg; }
            set { _ErrorMsg = value; NotifyPropertyChanged("ErrorMsg"); }
        }

        private string _SelectedScripCode;
        /// <summary>
        /// Null or empty assignments are ignored entirely, leaving the old code in place and
        /// raising no notification.
        /// </summary>
        public string SelectedScripCode
        {
            get { return _SelectedScripCode; }
            set
            {
                if (value != null && !string.IsNullOrEmpty(value))
                {
                    _SelectedScripCode = value;
                    NotifyPropertyChanged("SelectedScripCode");

                        // check 0 tells UpdateWindowFields that the code changed, so the name must
                        // follow; Convert.ToInt32 throws on non-numeric text.
                        int _ScripCode = Convert.ToInt32(SelectedScripCode);
                        int check = 0;
                        UpdateWindowFields(_ScripCode, check);

                   // Publishes the code to UtilityAuctionDetails.AuctionScripCode only when it
                   // differs, so that global follows the last non-empty selection.
                   if(UtilityAuctionDetails.AuctionScripCode != SelectedScripCode)
                    {
                        CommonFunctions1(value);
                    }
                }
            }
        }
        /// <summary>
        /// Stores the chosen code in UtilityAuctionDetails.AuctionScripCode, which
        /// Tb_LostKeyboardFocus, RefreshBtnClick_Click and the touchline repaint read back.
        /// </summary>
        private void CommonFunctions1(string AuctionScripCode)
        {
            UtilityAuctionDetails.AuctionScripCode = AuctionScripCode;
            int key = Convert.ToInt32(SelectedScripCode);
        }

        private string _SelectedScripName;
        /// <summary>
        /// Unlike the code setter, this setter has no null guard, so a null name is stored and
        /// notified.
        /// </summary>
        public string SelectedScripName
        {
            get { return _SelectedScripName; }
            set
            {
                _SelectedScripName = value;
                NotifyPropertyChanged("SelectedScripName");
                
                    // Reverse lookup from scrip id to master key; an unknown or null name yields
                    // 0, and UpdateWindowFields then does nothing unless 0 is a key of
                    // AuctionMaster. check 1 makes the code follow the name.
                    int _ScripCode = (from item in MainWindowVM.AuctionMaster where item.Value.ScripId_ca == SelectedScripName select item.Key).FirstOrDefault();
                    int check = 1;
                    UpdateWindowFields(_ScripCode, check);
            }
        }

        //Indicates whether Five Lac Mode is Enabled or Not.
        public bool isFiveLacSelected
        {
            get { return _isFiveLacSelected; }
            // Writes the flag back to UtilityAuctionDetails only on change, so the default read
            // when the field is initialised matches the last choice.
            set { _isFiveLacSelected = value; NotifyPropertyChanged("isFiveLacSelected");

                if (UtilityAuctionDetails.GetInstance.Default5LChecked_AuctionOfferWindow != isFiveLacSelected)
                    UtilityAuctionDetails.GetInstance.Default5LChecked_AuctionOfferWindow = isFiveLacSelected;
            }
        }

        /// <summary>
        /// Best cut-off level text in "qty*rate" form, set by UpdateAuctionTouchLine.
        /// </summary>
        private string _AuctionTouchLine;
        public string AuctionTouchLine
        {
            get { return _AuctionTouchLine; }
            set { _AuctionTouchLine = value; NotifyPropertyChanged("AuctionTouchLine"); }
        }
        /// <summary>
        /// One-at-a-time gate for Execute: cleared on entry, set back on each failure path and when
        /// the ScreenId 16 reply arrives.
        /// </summary>
        private bool _addbuttonenable = true;
        public bool addbuttonenable
        {
            get { return _addbuttonenable; }
            set { _addbuttonenable = value; NotifyPropertyChanged("addbuttonenable"); }
        }

        private string _AuctionQty;
        public string AuctionQty
        {
            get { return _AuctionQty; }
            set { _AuctionQty = value; NotifyPropertyChanged("AuctionQty"); }
        }

        private string _AuctionMktLot;
        public string AuctionMktLot
        {
            get { return _AuctionMktLot; }
            set { _AuctionMktLot = value; NotifyPropertyChanged("AuctionMktLot"); }
        }

        private string _TickSizeAuction;
        public string TickSizeAuction
        {
            get { return _TickSizeAuction; }
            set { _TickSizeAuction = value; NotifyPropertyChanged("TickSizeAuction"); }
        }

        private string _ClosingRateAuction;
        public string ClosingRateAuction
        {
            get { return _ClosingRateAuction; }
            set { _ClosingRateAuction = value; NotifyPropertyChanged("ClosingRateAuction"); }
        }

        private string _FloorRateAuction;
        public string FloorRateAuction
        {
            get { return _FloorRateAuction; }
            set { _FloorRateAuction = value; NotifyPropertyChanged("FloorRateAuction"); }
        }

        private string _CeilingRateAuction;
        public string CeilingRateAuction
        {
            get { return _CeilingRateAuction; }
            set { _CeilingRateAuction = value; NotifyPropertyChanged("CeilingRateAuction"); }
        }

        /// <summary>
        /// Cumulative offer quantity from the auction broadcast, empty when it is 0.
        /// </summary>
        private string _TotalOfferQty;
        public string TotalOfferQty
        {
            get { return _TotalOfferQty; }
            set { _TotalOfferQty = value; NotifyPropertyChanged("TotalOfferQty"); }
        }

        /// <summary>
        /// Equity last traded price text for the selected scrip, filled by WindowsControlness and
        /// the touchline repaint and copied into the matching AuctionTouchLineVM row.
        /// </summary>
        private string _EQLTP;
        public string EQLTP
        {
            get
            {
                return _EQLTP;
            }
            set
            {
                _EQLTP = value;
                NotifyPropertyChanged("EQLTP");
            }
        }

        /// <summary>
        /// Typed offer quantity, read by Execute and cleared after an accepted reply.
        /// </summary>
        private string _OfferQty;
        public string OfferQty
        {
            get { return _OfferQty; }
            set { _OfferQty = value; NotifyPropertyChanged("OfferQty"); }
        }

        /// <summary>
        /// Typed offer rate in rupee-style decimal text; Execute multiplies it by 100 before
        /// sending.
        /// </summary>
        private string _OfferRate;
        public string OfferRate
        {
            get { return _OfferRate; }
            set { _OfferRate = value; NotifyPropertyChanged("OfferRate"); }
        }

        /// <summary>
        /// When true, an accepted reply keeps the client id in the box for the next offer.
        /// </summary>
        private bool _ClientRetainCheck_OfferEntry;
        public bool ClientRetainCheck_OfferEntry
        {
            get { return _ClientRetainCheck_OfferEntry; }
            set { _ClientRetainCheck_OfferEntry = value; NotifyPropertyChanged("ClientRetainCheck_OfferEntry"); }
        }

        private string _ShortClientId;
        public string ShortClientId
        {
            get { return _ShortClientId; }
            set { _ShortClientId = value; NotifyPropertyChanged("ShortClientId"); }
        }

        /// <summary>
        /// Full scrip name shown for the selection, copied into ScripName_ca of the order.
        /// </summary>
        private string _ScripNameAuction;
        public string ScripNameAuction
        {
            get { return _ScripNameAuction; }
            set { _ScripNameAuction = value; NotifyPropertyChanged("ScripNameAuction"); }
        }

        private int _DecimalPoint;
        public int DecimalPoint
        {
            get { return _DecimalPoint; }
            set { _DecimalPoint = value; NotifyPropertyChanged("DecimalPoint"); }
        }

        private string _PremiumDisc;
        public string PremiumDisc
        {
            get { return _PremiumDisc; }
            set { _PremiumDisc = value; NotifyPropertyChanged("PremiumDisc"); }
        }
        
        private RelayCommand _myLocationChanged;
        public RelayCommand myLocationChanged
        {
            get
            {
                // Hands the command parameter straight to SetWindowsLocation.
                return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(CommonFrontEnd.Common.CommonFunctions.SetWindowsLocation));
            }
        }

        private RelayCommand _LimitSubmitButton;
        public RelayCommand LimitSubmitButton
        {
            get
            {
                // Submit binds here; the command parameter is ignored.
                return _LimitSubmitButton ?? (_LimitSubmitButton = new RelayCommand(z => Execute()));
            }
        }

        private RelayCommand _AuctionOfferRateKeyCommand;
        public RelayCommand AuctionOfferRateKeyCommand
        {
            // The parameter is compared with StringConstants.IncrementPrice or DecrementPrice to
            // pick the direction.
            get { return _AuctionOfferRateKeyCommand ?? (_AuctionOfferRateKeyCommand = new RelayCommand(z => AuctionOfferRateKeyCommandClick(z))); }
        }

        private RelayCommand _AuctionOfferQtyKeyCommand;
        public RelayCommand AuctionOfferQtyKeyCommand
        {
            // Same direction parameters as the rate command, stepping by market lot instead.
            get { return _AuctionOfferQtyKeyCommand ?? (_AuctionOfferQtyKeyCommand = new RelayCommand(z => AuctionOfferQtyKeyCommandClick(z))); }
        }

        private RelayCommand _RefreshBtnClick;
        public RelayCommand RefreshBtnClick
        {
            // Re-registers the window and requests fresh best-five and member data for the
            // selected code.
            get { return _RefreshBtnClick ?? (_RefreshBtnClick = new RelayCommand(z => RefreshBtnClick_Click())); }
        }

        private RelayCommand _MktWatchBtnClick;
        public RelayCommand MktWatchBtnClick
        {
            // Opens the auction touchline screen through MemoryManager.
            get { return _MktWatchBtnClick ?? (_MktWatchBtnClick = new RelayCommand(z => OpenAuctionMarketWatch())); }
        }
        private RelayCommand _Window_Loaded;
        public RelayCommand Window_Loaded
        {
            // Receives the window itself as the parameter so the handler can reach its combo box
            // templates.
            get { return _Window_Loaded ?? (_Window_Loaded = new RelayCommand(z => Window_Loaded_Event(z))); }
        }

        private RelayCommand _Escape_OnWindowClose;
        public RelayCommand Escape_OnWindowClose
        {
            // Hides the window instead of closing it, so this view model and the window are
            // reused.
            get { return _Escape_OnWindowClose ?? (_Escape_OnWindowClose = new RelayCommand(z => CloseWindow_Auction(z))); }
        }

        private RelayCommand<TextCompositionEventArgs> _EqFiveLachCalculator;
        public RelayCommand<TextCompositionEventArgs> EqFiveLachCalculator
        {
            get
            {
                // Receives the raw TextCompositionEventArgs so the handler can mark digit keys as
                // handled.
                return _EqFiveLachCalculator ?? (_EqFiveLachCalculator = new RelayCommand<TextCompositionEventArgs>(z => FiveLakhToEq_PreviewTextInput(z)));
            }
        }

        // To Form an Order Structure for Auction Offer and To Submit.
        private void Execute()
        {
            try
            {
                // Re-entry guard: a second click while a request is in flight returns at once;
                // every early return below and the catch restore the flag.
                if (!addbuttonenable) return;
                addbuttonenable = false;

                ErrorMsg1 = string.Empty;
                // General auction limits are checked before any field is parsed; a non-empty
                // message is shown and the gate reopened.
                Validations.ValidateAuctionLimits(ref ErrorMsg1, ref ScripName);
                if (ErrorMsg1 != string.Empty)
                {
                    ErrorMsg = ErrorMsg1;
                    addbuttonenable = true;
                    return;
                }

                int ScripCode = (from item in MainWindowVM.AuctionMaster where item.Value.ScripId_ca == SelectedScripName select item.Key).FirstOrDefault();

                // The null-conditional trim keeps missing text as null for the validators instead
                // of throwing.
                string OfferRateText = OfferRate?.TrimStart().TrimEnd();
                string OfferQtyText = OfferQty?.TrimStart().TrimEnd();

                // The client id is trimmed and upper-cased; if it matches the ShortClientId or
                // CompleteClientId of a profiled client, that client's CompleteClientId replaces
                // it, otherwise the upper-cased text is kept.
                string ClientId = !string.IsNullOrEmpty(ShortClientId) ? ShortClientId.TrimStart().TrimEnd().ToUpper() : ShortClientId;

                if (!string.IsNullOrEmpty(ClientId))
                {
                    if (ClientProfilingVM.GetInstance.ObjClientCollection.Any(x => x.ShortClientId == ClientId) || ClientProfilingVM.GetInstance.ObjClientCollection.Any(x => x.CompleteClientId == ClientId))
                        ClientId = ClientProfilingVM.GetInstance.ObjClientCollection.Where(z => z.ShortClientId == ClientId || z.CompleteClientId == ClientId).FirstOrDefault().CompleteClientId;
                    else
                        ClientId = ShortClientId.TrimStart().TrimEnd().ToUpper();
                }
                // Checks run in order: quantity, then price in mode 'R', then client id; each one
                // runs only when the one before left ErrorMsg1 empty.
                ErrorMsg1 = string.Empty;
                Validations.ValidateQuantity1(SelectedScripCode, OfferQtyText, ref ErrorMsg1, ref ScripName);
                if (ErrorMsg1 != string.Empty)
                {
                    ErrorMsg = ErrorMsg1;
                    addbuttonenable = true;
                    return;
                }

                Validations.ValidateAuctionPrice1(SelectedScripCode, OfferRateText, ref ErrorMsg1, ref ScripName, 'R');
                if (ErrorMsg1 != string.Empty)
                {
                    ErrorMsg = ErrorMsg1;
                    addbuttonenable = true;
                    return;
                }
                Validations.ValidateClientID1(ClientId, ref ErrorMsg1, ref ScripName);
                if (ErrorMsg1 != string.Empty)
                {
                    ErrorMsg = ErrorMsg1;
                    addbuttonenable = true;
                    return;
                }
               
                // The order model carries rates as integers in hundredths, so a ClosingRateAuction
                // text of 123.45 becomes 12345.
                AuctionOrderModel Struct = new AuctionOrderModel();

                Struct.ScripCode_l = Convert.ToInt32(SelectedScripCode);
                Struct.ScripId_ca = SelectedScripName;
                Struct.ScripName_ca = ScripNameAuction;

                // AuctionQty and AuctionMktLot come from WindowsControlness; Convert.ToInt32
                // throws on empty or non-numeric text, which lands in the catch.
                Struct.OfferQty_l = Convert.ToInt32(AuctionQty);
                Struct.MktLot_l = Convert.ToInt32(AuctionMktLot);

                // Convert.ToInt32 rounds a double to the nearest integer, so a product such as
                // 10114.9999… from binary floating point still becomes 10115 rather than being cut
                // down to 10114.
                double ClosingRate = Convert.ToDouble(ClosingRateAuction) * Math.Pow(10, 2);
                Struct.ClosingRate_l = Convert.ToInt32(ClosingRate);

                double FloorPrice = Convert.ToDouble(FloorRateAuction) * Math.Pow(10, 2);
                Struct.FloorPrice_l = Convert.ToInt32(FloorPrice);

                double CeilPrice = Convert.ToDouble(CeilingRateAuction) * Math.Pow(10, 2);
                Struct.CeilPrice_l = Convert.ToInt32(CeilPrice);

                Struct.OfferQty_l = Convert.ToInt32(OfferQty);

                double OfferRate1 = Convert.ToDouble(OfferRate) * Math.Pow(10, 2);
                Struct.OfferRate_l = Convert.ToInt32(OfferRate1);

                Struct.ClientId_ca = ClientId.Trim();
                // ResponseReceivedFromWebsocket reacts only to replies whose ScreenId is 16, which
                // is the value stamped here.
                Struct.ScreenId = 16;
                Struct.NoticeNo_ca = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
                Struct.Filler_ca = StringConstants.DefaultFiller;
                Struct.DelvType_ca = StringConstants.DelvTypeBlank;

                ErrorMsg1 = String.Empty;
                // The entitlement check works on the finished model; a false result shows its
                // message and reopens the gate.
                bool auctionentitlementcheck = Validations.TraderEntitlementValidations(Struct, ref ErrorMsg1, ConstantMessages.AuctionOfferEntry);
                if (!auctionentitlementcheck)
                {
                    ErrorMsg = ErrorMsg1;
                    addbuttonenable = true;
                    return;
                }

                // When the order-setting check fails, a ScripName of AuctionOrderName turns the
                // message into a Yes/No prompt where Yes continues to submission; any other
                // failure shows a blocking message and stops.
                bool OrderValidation = Validations.OrderSettingValidationForShortClient_Auction(Struct, ref ErrorMsg1, ref ScripName);
                if (!OrderValidation)
                {
                    if (ScripName == StringConstants.AuctionOrderName)
                    {
                        ErrorMsg1 = ErrorMsg1 + StringConstants.AreYouSureMsg;
                        var result = MessageBox.Show(ErrorMsg1, StringConstants.APPNAME, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == result)
                        {
                            addbuttonenable = true;
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(ErrorMsg1, StringConstants.ValidationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
                        addbuttonenable = true;
                        return;
                    }
                }
               
                // Sends the order through AddAuctionOrder; the button stays disabled until the
                // reply handler turns it back on.
                AuctionOrderRequestProcessor objAuctionOrderBaseProcessor = new AuctionOrderRequestProcessor(new AddAuctionOrder());
                objAuctionOrderBaseProcessor.ProcessRequest(Struct);

            }
            catch (Exception ex)
            {
                // Any exception from parsing or submission is logged and the gate reopened so the
                // user can try again.
                ExceptionUtility.LogError(ex, -1, StringConstants.DefaultValue);
                addbuttonenable = true;
            }
        }

        /// <summary>
        /// Aligns the counterpart selection for a master key and refreshes the detail fields. check
        /// 1 means the name changed, so it sets SelectedScripCode and AuctionDetVM's code; check 0
        /// means the code changed, so it sets SelectedScripName and AuctionDetVM's name. Keys
        /// missing from AuctionMaster do nothing.
        /// </summary>
        public void UpdateWindowFields(int Key,int check)
        {
            if (MainWindowVM.AuctionMaster.ContainsKey(Key))
            {
                if (check == 1)
                {
                    // Already aligned: only the fields are refreshed, and this is where the mutual
                    // calls between the two selection setters stop.
                    if (SelectedScripCode == MainWindowVM.AuctionMaster[Key].ScripCode_l.ToString())
                    {
                        WindowsControlness(Key);
                        return;
                    }
                    // Assigning the code re-enters through the SelectedScripCode setter, which
                    // calls back with check 0, finds the name already matching and runs
                    // WindowsControlness.
                    SelectedScripCode = MainWindowVM.AuctionMaster[Key].ScripCode_l.ToString();
                    // When AuctionDetVM already shows this code, the return skips the trailing
                    // refresh; the nested setter call has already run it.
                    if (AuctionDetVM.GetInstance.SelectedScripCode_Det == MainWindowVM.AuctionMaster[Key].ScripCode_l.ToString())
                    {
                        return;
                    }
                    AuctionDetVM.GetInstance.SelectedScripCode_Det = MainWindowVM.AuctionMaster[Key].ScripCode_l.ToString();
                }
                if (check == 0)
                {
                    if (SelectedScripName == MainWindowVM.AuctionMaster[Key].ScripId_ca.ToString())
                    {
                        WindowsControlness(Key);
                        return;
                    }
                    // Mirror of the check 1 path: the name setter calls back with check 1, finds
                    // the code matching and refreshes the fields.
                    SelectedScripName = MainWindowVM.AuctionMaster[Key].ScripId_ca.ToString();
                    if (AuctionDetVM.GetInstance.SelectedScripName_Det == MainWindowVM.AuctionMaster[Key].ScripId_ca.ToString())
                    {
                        return;
                    }
                    AuctionDetVM.GetInstance.SelectedScripName_Det = MainWindowVM.AuctionMaster[Key].ScripId_ca.ToString();
                }
                // Reached after AuctionDetVM has been synced, so the fields are refreshed once
                // more after that sync.
                WindowsControlness(Key);              
            }
        }

        /// <summary>
        /// This method will read the scrip code entered.
        /// </summary>
        private void FiveLakhToEq_PreviewTextInput(TextCompositionEventArgs e)
        {
            // Acts only in five-lakh mode; otherwise keys reach the combo box untouched.
            if (isFiveLacSelected)
            {
                // A single typed character parses as an int only when it is a digit, so any other
                // key clears the buffer and is passed on to the box.
                bool result = isValid(e.Text);
                if (result)
                {
                    // The first digit of a burst starts the timer; OnTimedEvent later resets both
                    // the buffer and the counter, which ends the burst.
                    TextCounterindex++;                        //This will count the value.
                    if (TextCounterindex == 1)
                    {
                        _ScripCodetexttimer.Enabled = true;     //Timer will start here                    
                    }

                    ScripCodestring = ScripCodestring + e.Text;     //Appending two strings here.
                    if (!string.IsNullOrEmpty(ScripCodestring))
                    {
                        if (ScripCodestring.Length > 0)
                        {
                            // Codes shorter than six digits get 500000 added: typing 1, 2, 3
                            // yields 500001, 500012 and 500123 in turn, while six or more digits
                            // are taken as they are.
                            if (ScripCodestring.Length < 6)
                                ScripCode = Convert.ToInt64(ScripCodestring.Trim()) + 500000;
                            else
                                ScripCode = Convert.ToInt64(ScripCodestring.Trim());

                            // Every digit is swallowed, so the box changes only through
                            // SelectedScripCode, and only when the derived code is in the list.
                            e.Handled = true;
                            if (ScripCodeCollection.Contains(ScripCode.ToString()))
                            {
                                int indexnumber = ScripCodeCollection.IndexOf(ScripCode.ToString());
                                if (indexnumber != -1)
                                    SelectedScripCode = ScripCodeCollection[indexnumber];
                            }
                        }
                    }
                }
                else
                {
                    ScripCodestring = string.Empty;
                }
            }
        }

        private bool isValid(string str)                          //For omitting special symbols.
        {
            int _istrue = 0;
            bool rst = int.TryParse(str, out _istrue);
            return rst;
        }

        /// <summary>
        /// Elapsed fires on a thread-pool thread; the handler disables the timer so each burst
        /// fires once and clears the buffer for the next burst.
        /// </summary>
        private void OnTimedEvent(Object o, ElapsedEventArgs e)
        {
            ((System.Timers.Timer)o).Enabled = false;
            ScripCodestring = string.Empty;
            TextCounterindex = 0;
        }

        //To update Controls in Window
        private void WindowsControlness(int Key)
        {
            // Assumes Key is an AuctionMaster key; UpdateWindowFields checks ContainsKey before
            // calling.
            ScripNameAuction = MainWindowVM.AuctionMaster[Key].ScripName_ca;
            string Qty;
            AuctionDetVM.GetInstance.Auction_Qty = Qty = MainWindowVM.AuctionMaster[Key].AuctionQty_l.ToString();
            AuctionQty = Qty;
            AuctionMktLot = MainWindowVM.AuctionMaster[Key].MktLot_l.ToString();
            // Master rates are integers in hundredths, so 12345 divided by 100 formats as
            // "123.45".
            TickSizeAuction = String.Format("{0:0.00}", (MainWindowVM.AuctionMaster[Key].Tick_s) / (Math.Pow(10, 2)));
            ClosingRateAuction = String.Format("{0:0.00}", (MainWindowVM.AuctionMaster[Key].ClosingRate_l) / (Math.Pow(10, 2)));
            AuctionDetVM.GetInstance.FloorRate_Auction = FloorRateAuction = String.Format("{0:0.00}", (MainWindowVM.AuctionMaster[Key].FloorPrice_l) / (Math.Pow(10, 2)));
            // The ceiling field is filled from CutOffRate_l, and both floor and ceiling are
            // mirrored into AuctionDetVM.
            AuctionDetVM.GetInstance.CeilingRate_Auction = CeilingRateAuction = String.Format("{0:0.00}", (MainWindowVM.AuctionMaster[Key].CutOffRate_l) / (Math.Pow(10, 2)));
            // An empty broadcast LTP leaves EQLTP empty instead of keeping the previous scrip's
            // value.
            if (CommonFrontEnd.Common.CommonFunctions.GetLTPBCast(Key) != "") EQLTP = CommonFrontEnd.Common.CommonFunctions.GetLTPBCast(Key);
            else EQLTP = string.Empty;
        }

        //To add items in Scrip Name Collection.
        private void AddScripName()
        {
            // Appends without clearing; the constructor supplies fresh collections first, and the
            // order matches AddScripCode because both walk the same dictionary.
            foreach (var ScripM in MainWindowVM.AuctionMaster.Values)
            {
                ScripNameCollection.Add(ScripM.ScripId_ca);
            }
        }

        //To add Items in Scrip Code Collection.
        private void AddScripCode()
        {
            foreach (var ScripM in MainWindowVM.AuctionMaster.Values)
            {
                ScripCodeCollection.Add(ScripM.ScripCode_l.ToString());
            }
        }

        // Constructor
        public AuctionOfferEntryVM()
        {
            // With an empty AuctionMaster nothing is set up: the lists stay empty, no events are
            // hooked and the timer has no handler.
            if (MainWindowVM.AuctionMaster.Count > 0)
            {
                ScripNameCollection = new ObservableCollection<string>();
                ScripCodeCollection = new ObservableCollection<string>();
                ErrorMsg = string.Empty;

                AddScripName();
                AddScripCode();

                // Selecting the name first already sets the matching code through
                // UpdateWindowFields; the second assignment sets ScripCodeCollection[0], which
                // matches because both lists share one order.
                SelectedScripName = ScripNameCollection[0];
                SelectedScripCode = ScripCodeCollection[0];

                // The handlers are attached to static members, so order replies and broadcast
                // pushes reach this instance.
                AuctionOrderBaseProcessor.AuctionOrderResponseReceived += ResponseReceivedFromWebsocket;
                AuctionOfferEntryTouchLine += UpdateTouchlineValueinAuctionScreen;
                AuctionOfferEntryHeader = CommonFrontEnd.Common.CommonFunctions.Prepare_Auction_Window_Headers(StringConstants.AuctionOfferWindow);
                //for Keypress event of ScripCode
                _ScripCodetexttimer = new System.Timers.Timer();
                _ScripCodetexttimer.Elapsed += new System.Timers.ElapsedEventHandler(OnTimedEvent);
                _ScripCodetexttimer.Interval = UtilityOrderDetails.GETInstance.ScripSearchTimeInterval;
                addbuttonenable = true;
            }
        }

        /// <summary>
        /// On load, focuses the code combo and reaches into each editable ComboBox template for
        /// PART_EditableTextBox, forcing upper case and hooking focus loss so typed text is
        /// reconciled with the selection.
        /// </summary>
        private void Window_Loaded_Event(object parms)
        {
            var window = parms as CommonFrontEnd.View.Auction.AuctionOfferEntry;

            window.SetScripCodeTextFocus.Focus();

            TextBox tb;
            tb = (TextBox)window.SetScripCodeTextFocus.Template.FindName("PART_EditableTextBox", window.SetScripCodeTextFocus);
            if (tb != null)
            {
                tb.CharacterCasing = CharacterCasing.Upper;
                tb.LostKeyboardFocus += Tb_LostKeyboardFocus;
            }
            tb = (TextBox)window.SetScripNameTextFocus.Template.FindName("PART_EditableTextBox", window.SetScripNameTextFocus);
            if (tb != null)
            {
                tb.CharacterCasing = CharacterCasing.Upper;
                tb.LostKeyboardFocus += Tb_LostKeyboardFocus;
            }
        }
        /// <summary>
        /// Reconciles free text left in either combo's text box with the current selection; the
        /// name of the templated parent tells the two combos apart.
        /// </summary>
        private void Tb_LostKeyboardFocus(object sender, RoutedEventArgs e)
        {
            var tb = (TextBox)sender;
            int ScripCode_Num = 0;
            if ((((TextBox)sender).TemplatedParent as ComboBox).Name == "SetScripNameTextFocus")
            {
                string ScripName = tb.Text;
                // For the name box, text that differs from the selection is checked against the
                // selected code (or the global code when there is none): matching text is
                // accepted, otherwise the box reverts to that code's id or to DefaultValue.
                if (ScripName != SelectedScripName)
                {
                    if (SelectedScripCode == null)
                        SelectedScripCode = UtilityAuctionDetails.AuctionScripCode;
                    if (SelectedScripCode != null)
                    {
                        if (MainWindowVM.AuctionMaster[Convert.ToInt32(SelectedScripCode)].ScripId_ca == ScripName)      //While Editing , if Arrow Key is pressed , Taking the Last Selected Value
                            SelectedScripName = ScripName;
                        else
                        {
                            ScripCode_Num = Convert.ToInt32(SelectedScripCode);
                            if (MainWindowVM.AuctionMaster.ContainsKey(ScripCode_Num))
                                ScripName = MainWindowVM.AuctionMaster[ScripCode_Num].ScripId_ca.ToString();
                            else
                                ScripName = StringConstants.DefaultValue;
                        }
                    }
                    if (ScripName != SelectedScripName)
                        SelectedScripName = ScripName;
                    tb.Text = ScripName;
                }
            }
            else if ((((TextBox)sender).TemplatedParent as ComboBox).Name == "SetScripCodeTextFocus")
            {
                // Non-numeric or zero text yields 0, and the code is then taken from the selected
                // name's master entry.
                Int32.TryParse(tb.Text, out Int32 bana);

                if (bana != 0)
                {
                    ScripCode_Num = Convert.ToInt32(tb.Text);
                }
                else
                {
                    string ScripName = SelectedScripName;
                    if (MainWindowVM.AuctionMaster.Any(kvp => kvp.Value.ScripId_ca == ScripName))
                    {
                        ScripCode_Num = MainWindowVM.AuctionMaster.FirstOrDefault(x => x.Value.ScripId_ca == ScripName).Key;
                    }
                }               
              
                // When the text and the derived code differ, for example "0500123" against 500123,
                // the code is accepted only if the scrip master knows it; otherwise the current
                // selection wins.
                if (tb.Text != ScripCode_Num.ToString())
                {
                    if (ScripCode_Num != Convert.ToInt32(SelectedScripCode))
                    {
                        // This lookup uses MasterSharedMemory.objScripMasterDictAll, not
                        // AuctionMaster.
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(ScripCode_Num))
                            SelectedScripCode = ScripCode_Num.ToString();
                        else
                            ScripCode_Num = Convert.ToInt32(SelectedScripCode);
                    }
                    if (ScripCode_Num == 0)
                        tb.Text = StringConstants.DefaultValue;
                    else
                        tb.Text = ScripCode_Num.ToString();
                }

                // Pushes the global code into AuctionDetVM and then forces the text box to that
                // code, so the box ends up showing UtilityAuctionDetails.AuctionScripCode.
                if (AuctionDetVM.GetInstance.SelectedScripCode_Det != UtilityAuctionDetails.AuctionScripCode)
                {
                    AuctionDetVM.GetInstance.SelectedScripCode_Det = UtilityAuctionDetails.AuctionScripCode;
                }


                if (tb.Text != UtilityAuctionDetails.AuctionScripCode)
                {
                    tb.Text = UtilityAuctionDetails.AuctionScripCode;
                }

            }
        }

        // To Notify the Method, to Notify whether it is a Order Accept or Failure
        private void ResponseReceivedFromWebsocket(Object _Object, String ResponseName)
        {
             // Acts only on AuctionExists replies whose payload type name equals
             // AuctionOrderModelName and whose ScreenId is 16; other replies leave the button gate
             // as it is.
             if (!string.IsNullOrEmpty(ResponseName))
            {
                if (ResponseName == Enumerations.OrderExecutionStatus.AuctionExists.ToString())
                {
                    if (_Object != null)
                    {
                        if (_Object.GetType().Name == StringConstants.AuctionOrderModelName)
                        {
                            AuctionOrderModel AuctionResponsestruct = new AuctionOrderModel();
                            AuctionResponsestruct = _Object as AuctionOrderModel;
                            if (AuctionResponsestruct.ScreenId == 16)
                            {
                                // ReplyCode_s 0 clears quantity and rate, and clears the client id
                                // unless the retain box is checked; any reply code still shows
                                // ReplyText_ca, returns focus to the code box and reopens
                                // submission.
                                if (AuctionResponsestruct.ReplyCode_s == 0)
                                {
                                    if (!string.IsNullOrEmpty(OfferQty))
                                        OfferQty = string.Empty;
                                    if (!string.IsNullOrEmpty(OfferRate))
                                        OfferRate = string.Empty;
                                    if (!ClientRetainCheck_OfferEntry)
                                        ShortClientId = string.Empty;
                                }

                                ErrorMsg = AuctionResponsestruct.ReplyText_ca;
                                var _OfferEntry = (from View.Auction.AuctionOfferEntry window in System.Windows.Application.Current.Windows.OfType<View.Auction.AuctionOfferEntry>() select window).FirstOrDefault();
                                if (_OfferEntry != null)
                                    _OfferEntry.SetScripCodeTextFocus.Focus();
                                addbuttonenable = true;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Steps the offer rate text up or down through AuctionRateKeyFunction, but only while the
        /// rate box has focus and its current text passes ValidateAuctionPrice1; an invalid rate is
        /// reported instead of stepped.
        /// </summary>
        public void AuctionOfferRateKeyCommandClick(object exponent)
        {
            if (_objAuctionOfferEntry == null) _objAuctionOfferEntry = (from View.Auction.AuctionOfferEntry window in System.Windows.Application.Current.Windows.OfType<View.Auction.AuctionOfferEntry>() select window).FirstOrDefault();

            long ScripCode_Num = 0;
            string DisplayErrorMsg = string.Empty;
            string msg = string.Empty;

            // A null code reports SelectedScripCodeNull, a code of 0 or less returns silently, and
            // Convert.ToInt64 throws on non-numeric text.
            if (SelectedScripCode != null)
            {
                if (Convert.ToInt64(SelectedScripCode) > 0)
                    ScripCode_Num = Convert.ToInt64(SelectedScripCode);
                else
                    return;
            }
            else
            {
                ErrorMsg = StringConstants.SelectedScripCodeNull;
                return;
            }

            if (_objAuctionOfferEntry.OfferRateTxt.IsFocused)
            {
                Validations.ValidateAuctionPrice1(Convert.ToString(ScripCode_Num), _objAuctionOfferEntry.OfferRateTxt.Text, ref DisplayErrorMsg, ref msg, 'R');
                if (DisplayErrorMsg != string.Empty)
                {
                    ErrorMsg = DisplayErrorMsg;
                }
                else
                {
                    // Any parameter other than the two constants leaves the rate unchanged.
                    if (Convert.ToString(exponent) == StringConstants.IncrementPrice)
                    {
                        _objAuctionOfferEntry.OfferRateTxt.Text = CommonFrontEnd.Common.CommonFunctions.AuctionRateKeyFunction(_objAuctionOfferEntry.OfferRateTxt.Text, ScripCode_Num, StringConstants.IncrementPrice);
                    }
                    else if (Convert.ToString(exponent) == StringConstants.DecrementPrice)
                    {
                        _objAuctionOfferEntry.OfferRateTxt.Text = CommonFrontEnd.Common.CommonFunctions.AuctionRateKeyFunction(_objAuctionOfferEntry.OfferRateTxt.Text, ScripCode_Num, StringConstants.DecrementPrice);
                    }
                }
            }


        }


        /// <summary>
        /// Moves the quantity box by one market lot. Unparsable text counts as 0, so Increment on
        /// an empty box gives one lot; Decrement never goes below one lot, so with a lot of 50 the
        /// steps are 120, 70, 20, 50.
        /// </summary>
        public void AuctionOfferQtyKeyCommandClick(object exponent)
        {
            if (_objAuctionOfferEntry == null) _objAuctionOfferEntry = (from View.Auction.AuctionOfferEntry window in System.Windows.Application.Current.Windows.OfType<View.Auction.AuctionOfferEntry>() select window).FirstOrDefault();

            long ScripCode_Num = 0;
            string DisplayErrorMsg = StringConstants.DefaultValue;
            Int32 MktLot = 0;
            long Offerqty = 0;
            // Clears the message line first, so a stale error does not stay next to the new
            // quantity.
            ErrorMsg = string.Empty;

            long.TryParse(_objAuctionOfferEntry.OfferQtyTxt.Text, out Offerqty);
            if (SelectedScripCode != null)
            {
                if (Convert.ToInt64(SelectedScripCode) > 0)
                    ScripCode_Num = Convert.ToInt64(SelectedScripCode);
                else
                    return;
            }
            else
            {
                ErrorMsg = StringConstants.SelectedScripCodeNull;
                return;
            }

            // The indexer assumes the selected code is an AuctionMaster key.
            MktLot = MainWindowVM.AuctionMaster[Convert.ToInt32(ScripCode_Num)].MktLot_l;

            if (Convert.ToString(exponent) == StringConstants.IncrementPrice)
            {
                Offerqty += MktLot;
            }
            else if (Convert.ToString(exponent) == StringConstants.DecrementPrice)
            {
                Offerqty = Offerqty - MktLot;
                if (!(Offerqty > 0))
                {
                    Offerqty = MktLot;
                }
            }
            _objAuctionOfferEntry.OfferQtyTxt.Text = Convert.ToString(Offerqty);
        }

        /// <summary>
        /// Saves the window position, re-enables and activates the owner, drops the window from the
        /// windows dictionary and hides it, then returns focus to the main window.
        /// </summary>
        private void CloseWindow_Auction(object obj)
        {
            var window = System.Windows.Application.Current.Windows.OfType<CommonFrontEnd.View.Auction.AuctionOfferEntry>().FirstOrDefault();
            CommonFrontEnd.Common.CommonFunctions.SetWindowsLocation(window);
            if (window.Owner != null)
            {
                window.Owner.IsEnabled = true;
                window.Owner.Focus();
                window.Owner.Activate();
            }
            CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(window?.Name);
            window.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        #region bcast

        //Black box to refresh the screen fields, if it is not getting updated

        public void RefreshBtnClick_Click()
        {
            // Requires the selected code to be an auction master key; a null code converts to 0.
            if (MainWindowVM.AuctionMaster.ContainsKey(Convert.ToInt32(SelectedScripCode)))
            {
                var _objAuctionOfferEntry = (from Window window in System.Windows.Application.Current.Windows.OfType<View.Auction.AuctionOfferEntry>() select window).FirstOrDefault();
                if (_objAuctionOfferEntry != null)
                {
                    // Removing and then re-adding the window re-registers it in the windows
                    // dictionary.
                    CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(_objAuctionOfferEntry?.Name);
                    CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(_objAuctionOfferEntry);
                }

                // Publishes the code globally before the best-five request and the member query,
                // because the member query reads UtilityAuctionDetails.AuctionScripCode.
                if(UtilityAuctionDetails.AuctionScripCode != SelectedScripCode)
                {
                    CommonFunctions1(SelectedScripCode);
                }
                CommonFrontEnd.Common.CommonFunctions.CallAuctionBestFiveUsingScripCode(Convert.ToInt32(SelectedScripCode));
                AuctionDetVM.AuctionMemberQueryBF(Convert.ToInt32(UtilityAuctionDetails.AuctionScripCode));
            }
        }
        /// <summary>
        /// Re-registers this window in the same way as the refresh button, then asks MemoryManager
        /// to open the auction touchline screen.
        /// </summary>
        public void OpenAuctionMarketWatch()
        {
            var _objAuctionOfferEntry = (from Window window in System.Windows.Application.Current.Windows.OfType<View.Auction.AuctionOfferEntry>() select window).FirstOrDefault();
            if (_objAuctionOfferEntry != null)
            {
                CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(_objAuctionOfferEntry?.Name);
                CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(_objAuctionOfferEntry);
            }

            CommonFrontEnd.SharedMemories.MemoryManager.OpenAuctionScreen(ConstantMessages.AuctionTouchline);
        }
        /// <summary>
        /// Adds the scrip to the subscription list once, with UpdateFlag_s 1, and then repaints
        /// from broadcast memory if data exists, or blanks the touchline, the detail LTP and EQLTP
        /// if not.
        /// </summary>
        public void SubscribetoBcastMemory(int ScripCode)
        {
            if (!SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(ScripCode))
            {
                SubscribeList.SubscribeScrip objSubscribeScrip = new SubscribeList.SubscribeScrip();
                objSubscribeScrip.ScripCode_l = ScripCode;
                objSubscribeScrip.UpdateFlag_s = 1;
                SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(ScripCode, objSubscribeScrip);
            }
            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(ScripCode))
            {
                if (ScripCode != 0)
                {
                    BroadcastReceiver.ScripDetails _objScripDetails = new BroadcastReceiver.ScripDetails();
                    _objScripDetails = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[ScripCode];
                    if (_objScripDetails != null)
                    {
                        // Passing null skips the code filter in
                        // UpdateTouchlineValueinAuctionScreen, which then reads the selected
                        // scrip's memory rather than ScripCode.
                        UpdateTouchlineValueinAuctionScreen(null);
                    }
                }
            }
            else
            {
                TouchlineValue = string.Empty;
                AuctionDetVM.GetInstance.LastTradedPrice = string.Empty;
                EQLTP = string.Empty;
            }
        }

        /// <summary>
        /// Shows "qty*rate" for the first best cut-off level of the auction broadcast entry, plus
        /// the cumulative quantity; zero values leave both fields empty.
        /// </summary>
        public void UpdateAuctionTouchLine(int key)
        {
            // A missing key falls back to a new AUCTIONMPBDETNFCAST instead of null.
            AUCTIONMPBDETNFCAST ObjScripDetails = (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction.Where(s => s.Key == key).Select(x => x.Value).FirstOrDefault()) == null ? new AUCTIONMPBDETNFCAST() : (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction.Where(s => s.Key == key).Select(x => x.Value).FirstOrDefault());
            int decimalPoint = 2;
            if (ObjScripDetails.DetBestCutOffRates_sa[0].CutOffRate_l != 0 && ObjScripDetails.DetBestCutOffRates_sa[0].OfferQty_l != 0)
            {
                AuctionTouchLine = ObjScripDetails.DetBestCutOffRates_sa[0].OfferQty_l.ToString() + "*" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint((double)ObjScripDetails.DetBestCutOffRates_sa[0].CutOffRate_l, decimalPoint, key);
            }
            else
            {
                AuctionTouchLine = string.Empty;
            }
            if (ObjScripDetails.CumulativeQty_l != 0)
            {
                TotalOfferQty = ObjScripDetails.CumulativeQty_l.ToString();
            }
            else TotalOfferQty = string.Empty;

        }

        /// <summary>
        /// Writes the formatted last traded rate into each intermediate market watch row whose code
        /// matches the broadcast code.
        /// </summary>
        private void TouchlineValuesCalculations(BroadcastReceiver.ScripDetails objScripDetails)
        {
            int decimalPoint = 2;
            foreach (AuctionOrderModel item in IntermediateforMarketWatchVM.GetInstance.AucTouchLineIntermediateData)
            {
                if (item.ScripCode_l == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                    item.EQ_LTP = CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(objScripDetails.lastTradeRateL, decimalPoint, item.ScripCode_l);
            }
        }

        /// <summary>
        /// Central repaint for broadcast pushes: a ScripDetails for another scrip returns at once;
        /// otherwise the selected scrip is read from broadcast memory, merged through
        /// UpdateScripDataFromMemory, and its LTP is passed on to this window, AuctionDetVM, the
        /// touchline grid, the intermediate market watch and pending orders.
        /// </summary>
        public void UpdateTouchlineValueinAuctionScreen(BroadcastReceiver.ScripDetails obj)
        {
            // A null code means nothing is selected yet, so there is nothing to paint.
            if (SelectedScripCode == null) return;
            long Selected_ScripCode = Convert.ToInt64(SelectedScripCode);

            if (obj != null && Selected_ScripCode != obj.ScriptCode_ZalvitroToken_NseToken) return;
            // A missing memory entry falls back to an empty ScripDetails.
            BroadcastReceiver.ScripDetails _objBcastScripDetails = (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(s => s.Key == Selected_ScripCode).Select(x => x.Value).FirstOrDefault()) == null ? new BroadcastReceiver.ScripDetails() : (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(s => s.Key == Selected_ScripCode).Select(x => x.Value).FirstOrDefault());
            BroadcastReceiver.ScripDetails _objScripDetails = new BroadcastReceiver.ScripDetails();
            _objScripDetails = MainWindowVM.UpdateScripDataFromMemory(_objBcastScripDetails);

                // Dispatcher.Invoke runs the window lookup on the UI thread, which WPF windows
                // require, and blocks the caller until it finishes.
                System.Windows.Application.Current.Dispatcher.Invoke(() =>
                {
                    var AuctionTouchline = (from Window window in System.Windows.Application.Current.Windows.OfType<IntermediateforMarketWatch>() select window).FirstOrDefault();

                    if (AuctionTouchline != null)
                    {
                        if (AuctionTouchline.IsLoaded)
                        {
                            if (IntermediateforMarketWatchVM.GetInstance.AucTouchLineIntermediateData != null && _objScripDetails != null)
                                TouchlineValuesCalculations(_objScripDetails);
                        }
                    }
                });
            int decimalPoint = 2;
            if (_objScripDetails != null)
            {
                // AuctionDetVM's LTP changes only when the broadcast code is the globally selected
                // auction code.
                if (CommonFrontEnd.Global.UtilityAuctionDetails.AuctionScripCode == _objScripDetails.ScriptCode_ZalvitroToken_NseToken.ToString()) AuctionDetVM.GetInstance.LastTradedPrice = CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.lastTradeRateL, decimalPoint, Convert.ToInt32(UtilityAuctionDetails.AuctionScripCode));
                EQLTP = CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.lastTradeRateL, decimalPoint, (_objScripDetails.ScriptCode_ZalvitroToken_NseToken));
                // The touchline grid and pending orders are updated only when the auction master
                // is loaded and the auction connection is up.
                if (MainWindowVM.AuctionMaster.Count != 0 && UtilityAuctionDetails.GetInstance.IsAuctionConnected)
                {
                    if (!string.IsNullOrEmpty(UtilityAuctionDetails.AuctionScripCode))
                    {
                        string ScripId = string.Empty;
                        int Index = -1;
                        if (_objScripDetails.ScriptCode_ZalvitroToken_NseToken > 0)
                        {
                            ScripId = MainWindowVM.AuctionMaster[_objScripDetails.ScriptCode_ZalvitroToken_NseToken].ScripId_ca.ToString();
                        }
                        if (!string.IsNullOrEmpty(ScripId))
                        {
                            // A scrip id with no grid row gives IndexOf of null, which is -1
                            // unless the grid holds a null entry, and the row update is skipped.
                            Index = AuctionTouchLineVM.AucTouchLineData.IndexOf(AuctionTouchLineVM.AucTouchLineData.Where(a => a.ScripID == ScripId).FirstOrDefault());
                        }

                        if (Index > -1)
                        {
                            if (!string.IsNullOrEmpty(EQLTP))
                            {
                                AuctionTouchLineVM.AucTouchLineData[Index].EquityLtp = EQLTP;
                                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction.ContainsKey(_objScripDetails.ScriptCode_ZalvitroToken_NseToken))
                                {
                                    AUCTIONMPBDETNFCAST _objAuctionScripDetails = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction[_objScripDetails.ScriptCode_ZalvitroToken_NseToken];
                                    // Premium or discount is the cut-off rate minus the equity
                                    // LTP, both as decimals, so a cut-off of 101.50 and an LTP of
                                    // 100.00 give 1.50 as text and as the decimal field; a zero
                                    // cut-off leaves both as they were.
                                    if (_objAuctionScripDetails.DetBestCutOffRates_sa[0].CutOffRate_l != 0)
                                    {
                                        Decimal CutOffrate = Convert.ToDecimal(CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint((double)_objAuctionScripDetails.DetBestCutOffRates_sa[0].CutOffRate_l, 2));
                                        Decimal EquityLtp = Convert.ToDecimal(AuctionTouchLineVM.AucTouchLineData[Index].EquityLtp);
                                        AuctionTouchLineVM.AucTouchLineData[Index].Pre_Disc = (CutOffrate - EquityLtp).ToString();
                                        AuctionTouchLineVM.AucTouchLineData[Index].Prem_Disc_InDecimal = CutOffrate - EquityLtp;
                                    }
                                }
                                else AuctionTouchLineVM.AucTouchLineData[Index].Pre_Disc = string.Empty;                                                                  
                            }
                            else AuctionTouchLineVM.AucTouchLineData[Index].EquityLtp = StringConstants.DefaultValue;
                        }
                    }

                    if(AuctionPendingVM.GetInstance != null)
                    {
                        // Each pending order for the broadcast code gets the text LTP and the
                        // numeric LTP (the raw rate divided by 100), and the risk grid refreshes
                        // once per matching row.
                        AuctionPendingVM.GetInstance.AuctionPendingCollection.Where(a => a.ScripCode_l == _objScripDetails.ScriptCode_ZalvitroToken_NseToken.ToString()).ToList().ForEach(a => {
                            a.LTP = CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.lastTradeRateL, decimalPoint, _objScripDetails.ScriptCode_ZalvitroToken_NseToken);
                            a.LastTradedPrice = _objScripDetails.lastTradeRateL / Math.Pow(10, 2);
                            AuctionPendingVM.GetInstance.RiskRefreshOnGrid();
                        });
                    }
                }
                // The touchline uses only the first best-five level, in the style chosen in
                // SelectedTouchlineData; zero buy and sell quantities blank it.
                if (_objScripDetails.listBestFive != null && _objScripDetails.listBestFive.Count() > 0)
                {
                    TouchlineValue = string.Empty;
                    if (_objScripDetails.listBestFive[0].BuyQtyL == 0 && _objScripDetails.listBestFive[0].SellQtyL == 0)
                    {
                        TouchlineValue = string.Empty;
                    }
                    else
                    {
                        // Gives "B:qty*rate  S:qty*rate", and each side is left out when its
                        // quantity is 0.
                        if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == StringConstants.BuyPrice)
                        {
                            if (_objScripDetails.listBestFive[0].BuyQtyL != 0)
                                TouchlineValue = "B:" + (_objScripDetails.listBestFive[0].BuyQtyL).ToString() + "*" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].BuyRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode);
                            if (_objScripDetails.listBestFive[0].SellQtyL != 0)
                                TouchlineValue += "  S:" + (_objScripDetails.listBestFive[0].SellQtyL).ToString() + "*" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].SellRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode);
                        }
                        else if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == StringConstants.LTPDepth)
                        {
                            // Depth style gives "B:qty  |rate" and "S:rate  |qty".
                            if (_objScripDetails.listBestFive[0].BuyQtyL != 0)
                                TouchlineValue = "B:" + _objScripDetails.listBestFive[0].BuyQtyL.ToString() + "  |" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].BuyRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode);
                            if (_objScripDetails.listBestFive[0].SellQtyL != 0)
                                TouchlineValue += "  S:" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].SellRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode) + "  |" + _objScripDetails.listBestFive[0].SellQtyL.ToString();
                        }
                        else if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == StringConstants.BestFiveStyle)
                        {

                            // Shows only the side that has quantity when the other is empty,
                            // otherwise "B:buyRate|sellRate|buyQty|sellQty".
                            if (_objScripDetails.listBestFive[0].BuyQtyL == 0)
                                TouchlineValue = "S:" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].SellRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode) + "  |" + _objScripDetails.listBestFive[0].SellQtyL.ToString();
                            else if (_objScripDetails.listBestFive[0].SellQtyL == 0)
                                TouchlineValue = "B:" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].BuyRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode) + "  |" + _objScripDetails.listBestFive[0].BuyQtyL.ToString();
                            else
                                TouchlineValue = "B:" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].BuyRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode) + "|" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].SellRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode) + "|" + _objScripDetails.listBestFive[0].BuyQtyL.ToString() + "|" + _objScripDetails.listBestFive[0].SellQtyL.ToString();
                        }
                        else
                        {
                            // Any other style setting uses the same "qty*rate" layout as the buy
                            // price style.
                            if (_objScripDetails.listBestFive[0].BuyQtyL != 0)
                                TouchlineValue = "B:" + _objScripDetails.listBestFive[0].BuyQtyL.ToString() + "*" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].BuyRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode);
                            if (_objScripDetails.listBestFive[0].SellQtyL != 0)
                                TouchlineValue += "  S:" + _objScripDetails.listBestFive[0].SellQtyL.ToString() + "*" + CommonFrontEnd.Common.CommonFunctions.ConvertValueWithDecimalPoint(_objScripDetails.listBestFive[0].SellRateL, decimalPoint, _objScripDetails.listBestFive[0].ScriptCode);
                        }
                    }
                }
                else TouchlineValue = string.Empty;
            }
        }

        #endregion

    }
}
