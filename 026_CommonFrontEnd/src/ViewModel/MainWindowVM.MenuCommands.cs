/*
 * Connects the main window's menu items and hot keys to handlers through RelayCommand properties.
 * Each property builds its command on first read and stores it in a backing field, so later
 * bindings get the same instance. Most handlers follow one sequence: check session flags on
 * GETInstance, reuse an open window of the wanted type from Application.Current.Windows or create
 * one, make the main window its owner, show it, and record it with
 * CommonFunctions.AddInWindowsDict. MainWindowGotFocus reads that same window collection
 * (windowCollectionDict) to choose which registered window gets focus back. Some handlers add a
 * step after showing their window, such as initialising a view model or pushing the selected scrip
 * into it.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using System.Windows.Interop;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Login;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Institution;
using CommonFrontEnd.ViewModel.Login;
using CommonDialog;
using BroadcastHelper;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.SharedMemories;

using HTTPRequestHelper;
using static CommonFrontEnd.Common.Enumerations;
using static MarketWatch.Shared.SessionData;
// The order entry view model, whose selected segment and scrip the commodity info menu reads.
using ScripWatchVM = CommonFrontEnd.ViewModel.Order.OrderEntryVM;
// The commodity info window's view model.
using NseZalvitroCommonInfoModel = CommonFrontEnd.ViewModel.ScripInfoVM3;


namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel
    {
        #region "Dealer_Trader"
        /// <summary>
        /// The three nested ifs have no braces, so the else below belongs to the innermost check.
        /// If the user is not logged in, or the institution menu is hidden, nothing happens. If
        /// both hold but there is neither an institution login nor a connection made after login,
        /// the server connection message is shown.
        /// </summary>
        public void DealerTrader(HotKey _hotKey)
        {
            if (GETInstance.IsLoggedIN)
                if (GETInstance.IsInstMenuVisisble)
                    if (GETInstance.IsINSTLoggedIN || GETInstance.IsInstConnectedAfterLogin)
                    {
                        // Only self-registered users get the dealer-trader window. Other users may
                        // instead be offered admin registration, and only when their role
                        // qualifies.
                        if (GETInstance.IsSelfRegistered)
                        {
                            // An open DealerTraderView is reused and brought forward instead of a
                            // second one being created.
                            var _DTWindow = Application.Current.Windows.OfType<DealerTraderView>().FirstOrDefault();

                            if (_DTWindow != null)
                            {
                                // Owner is set again on reuse so the window stays owned by the
                                // main window. WPF then keeps it above its owner and closes it
                                // together with the owner.
                                _DTWindow.Owner = Application.Current.MainWindow;
                                _DTWindow.Show();
                                _DTWindow.Focus();
                            }
                            else
                            {
                                _DTWindow = new DealerTraderView();
                                _DTWindow.Owner = Application.Current.MainWindow;
                                // CommonFunctions.GetWindowsLocation runs only for a newly created
                                // window, and before Show, so it acts before the window first
                                // appears.
                                CommonFunctions.GetWindowsLocation(_DTWindow);
                                _DTWindow.Activate();
                                _DTWindow.Show();
                            }
                            // Removing the entry by name and then adding it re-registers the
                            // window, whether it was just created or reused. The null-conditional
                            // guards the Name read.
                            CommonFunctions.RemoveFromWindowsDict(_DTWindow?.Name);
                            CommonFunctions.AddInWindowsDict(_DTWindow);
                            // Initialize runs on every open, reuse included, and only after the
                            // window is registered.
                            DealerTraderViewModel.GetInstance.Initialize();
                        }
                        else
                        {
                            // Both sides are lowered, so the role matches Admin or InstAdmin
                            // regardless of case. A null Role makes both comparisons false and no
                            // prompt is shown.
                            if (GETInstance.Role?.ToLower() == Enumerations.Role.Admin.ToString().ToLower() || GETInstance.Role?.ToLower() == Enumerations.Role.InstAdmin.ToString().ToLower())
                            {
                                // Choosing Yes starts admin registration with a null argument.
                                // Choosing No, or closing the box, does nothing more.
                                MessageBoxResult result = System.Windows.MessageBox.Show(Resource.INVALID_USRROLE, Resource.AUTHORISATION, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                                if (result == MessageBoxResult.Yes)
                                {
                                    AdminRegistrationclick(null);
                                }
                            }
                        }
                    }
                    else
                    {
                        //there is some issue with server connection. pls check after some time or pls contact server administratior
                        System.Windows.MessageBox.Show(Resource.DEALER_TRADER_SERVER_CONN_ERROR, Resource.SERVER_MESSAGE);
                        // After the connection message, the admin registration check runs only on
                        // a non-institution terminal that has no institution login request
                        // outstanding.
                        if (!GETInstance.IsInstTerminal && !GETInstance.IsInstLoginRequestSent)
                        {
                            CheckBoltAdminRegistered();
                        }
                    }
        }
        #endregion

        #region Order Slicing
        /// <summary>
        /// Backing field for OrderSlicingCommand. It is filled on first read of the property.
        /// </summary>
        private RelayCommand orderslicingcommand;
        public RelayCommand OrderSlicingCommand { get { return orderslicingcommand ?? (orderslicingcommand = new RelayCommand(OrderSlicing)); } }
        /// <summary>
        /// Backing field for TimeBasedSlicingExecutionCommand. It is created lazily in the same
        /// way.
        /// </summary>
        private RelayCommand timebasedslicingexecutioncommand;
        public RelayCommand TimeBasedSlicingExecutionCommand { get { return timebasedslicingexecutioncommand ?? (timebasedslicingexecutioncommand = new RelayCommand(TimeBasedSlicingExecution)); } }

        /// <summary>
        /// Needs a logged-in user whose Role is not exactly the Admin name. Unlike DealerTrader,
        /// this comparison is case-sensitive, so "admin" in lower case passes. If the checks fail,
        /// nothing is shown and nothing is registered.
        /// </summary>
        public void OrderSlicing()
        {
            if (GETInstance.IsLoggedIN && GETInstance.Role != Enumerations.Role.Admin.ToString())
            {
                // An existing OrderSlicingView is reused. Otherwise a new one is created, and
                // unlike some other windows it gets no GetWindowsLocation call.
                var OrderSlicingWindow = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
                if (OrderSlicingWindow != null)
                {
                    OrderSlicingWindow.Owner = Application.Current.MainWindow;
                    OrderSlicingWindow.Show();
                    OrderSlicingWindow.Focus();
                }
                else
                {
                    OrderSlicingWindow = new OrderSlicingView();
                    OrderSlicingWindow.Owner = Application.Current.MainWindow;
                    OrderSlicingWindow.Activate();
                    OrderSlicingWindow.Show();
                }
                // The busy flag is read from the view model bound to orderBtnGrd. When it is true,
                // the view model bound to cmbScrip receives the scrip selected in the touchline
                // (SelectedTouchLineScripID). It is also marked as opened from the menu bar, not
                // an initial load, and not an institute instruction. When the flag is false, the
                // window is shown and registered without these values.
                bool currentStatus = ((OrderSlicingViewModel)OrderSlicingWindow.orderBtnGrd.DataContext).IsBusyLoading;
                if (currentStatus)
                {
                    ((OrderSlicingViewModel)OrderSlicingWindow.cmbScrip.DataContext).IsCalledFromMenuBar = true;
                    ((OrderSlicingViewModel)OrderSlicingWindow.cmbScrip.DataContext).IsInitialLoad = false;
                    ((OrderSlicingViewModel)OrderSlicingWindow.cmbScrip.DataContext).ScripCodeId = GETInstance.SelectedTouchLineScripID;
                    ((OrderSlicingViewModel)OrderSlicingWindow.cmbScrip.DataContext).IsInstituteInstruction = false;

                }
                // Re-registration by name, in the same remove-then-add order as the dealer-trader
                // window.
                CommonFunctions.RemoveFromWindowsDict(OrderSlicingWindow?.Name);
                CommonFunctions.AddInWindowsDict(OrderSlicingWindow);
            }

        }

       
        #endregion

        #region Order Entry
        /// <summary>
        /// Order entry view model field, starting as null.
        /// </summary>
        private OrderEntryVM objOrderEntryVM = null;
        /// <summary>
        /// Buy and sell order entry commands. Each is created lazily and runs its own click
        /// handler.
        /// </summary>
        public RelayCommand OrderEntryBuyWindow { get { return orderEntryWindowCommand ?? (orderEntryWindowCommand = new RelayCommand(OrderEntryBuyClick)); } }
        public RelayCommand OrderEntrySellWindow { get { return orderEntrySellWindowCommand ?? (orderEntrySellWindowCommand = new RelayCommand(OrderEntrySellClick)); } }

        #endregion

        #region "Frquently Asked Question"

        /// <summary>
        /// Despite its name, this command runs TermsandConditions. The login window itself is
        /// opened by LoginScreenClick.
        /// </summary>
        public RelayCommand LoginScreenMenuClick { get { return loginScreenCommand ?? (loginScreenCommand = new RelayCommand(TermsandConditions)); } }

        private RelayCommand webappsCommand = null;
        /// <summary>
        /// Lazily created command that runs OpenWeb.
        /// </summary>
        public RelayCommand Webapps { get { return webappsCommand ?? (webappsCommand = new RelayCommand(OpenWeb)); } }

        #endregion

        /// <summary>
        /// Static, so it works without a view model instance. It walks the registered windows from
        /// the last value to the first and activates the first one that is visible and not on the
        /// exclusion list. With no registered windows, or none that qualify, it does nothing.
        /// </summary>
        public static void MainWindowGotFocus()
        {

            List<Window> _windows = new List<Window>();
            // The dictionary values are copied into a list so they can be walked backwards by
            // index.
            _windows = windowCollectionDict.Values.ToList();

            var count = _windows.Count;
            for (int i = count - 1; i >= 0; i--)
                if (!new List<string> { Resource.BOW_OTP_WINDOW_NAME, Resource.Trade_Controller_OTP_Window, Resource.TRADE_CONTROLLER, Resource.FORGETPASSWORD_SENDOTP, "QuoteEntryOrder" }.Any(_wd => _wd == _windows[i].Name))
                {
                    // Hidden and collapsed windows are skipped, so focus never goes to a window
                    // the user cannot see.
                    if (_windows[i].Visibility == System.Windows.Visibility.Visible)
                    {
                        _windows[i].Activate();
                        _windows[i].Focus();
                        // Returning right after the first match means exactly one window is
                        // activated per call.
                        _windows[i].UpdateLayout();
                        return;
                    }
                }
        }

        #region LoginScreenMenuClick
        /// <summary>
        /// Both branches reuse or create a LoginScreen and register it. The only difference is that
        /// a new window opened while logged out also gets GetWindowsLocation. Unlike the
        /// dealer-trader and order-slicing windows, it is added to the dictionary without being
        /// removed first.
        /// </summary>
        public void LoginScreenClick(HotKey _hotKey)
        {
            if (!GETInstance.IsLoggedIN)
            {
                var LoginScreenWindow = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
                if (LoginScreenWindow != null)
                {
                    // A minimized login window is restored to Normal before Focus, so the focused
                    // window is actually on screen.
                    if (LoginScreenWindow.WindowState == WindowState.Minimized) LoginScreenWindow.WindowState = WindowState.Normal;
                    LoginScreenWindow.Focus();
                    if (!GETInstance.IsLoggedIN)
                    {
                        // Clears any password left in a reused login window while the user is
                        // still logged out.
                        LoginScreenWindow.txtpassword.Password = string.Empty;
                    }
                    LoginScreenWindow.Owner = Application.Current.MainWindow;
                    LoginScreenWindow.Show();
                }
                else
                {
                    LoginScreenWindow = new LoginScreen();
                    LoginScreenWindow.Owner = Application.Current.MainWindow;
                    LoginScreenWindow.Activate();
                    // New login windows get GetWindowsLocation only in this logged-out branch.
                    CommonFunctions.GetWindowsLocation(LoginScreenWindow);
                    LoginScreenWindow.Show();
                }
                CommonFunctions.AddInWindowsDict(LoginScreenWindow);
            }
            else
            {
                // Logged-in path. It reuses or creates the LoginScreen in the same way but skips
                // the location call for a new window.
                var LoginScreenWindow = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
                if (LoginScreenWindow != null)
                {
                    if (LoginScreenWindow.WindowState == WindowState.Minimized) LoginScreenWindow.WindowState = WindowState.Normal;
                    LoginScreenWindow.Focus();
                    if (!GETInstance.IsLoggedIN)
                    {
                        LoginScreenWindow.txtpassword.Password = string.Empty;
                    }
                    LoginScreenWindow.Owner = Application.Current.MainWindow;
                    LoginScreenWindow.Show();
                }
                else
                {
                    LoginScreenWindow = new LoginScreen();
                    LoginScreenWindow.Owner = Application.Current.MainWindow;
                    LoginScreenWindow.Activate();
                    LoginScreenWindow.Show();
                }
                CommonFunctions.AddInWindowsDict(LoginScreenWindow);
            }
        }
        #endregion
        /// <summary>
        /// The field and property are static, so every MainWindowVM instance shares one command.
        /// That also requires OpenTouchline to be a static method, because a static getter has no
        /// instance to bind to.
        /// </summary>
        private static RelayCommand objmenutouchlineCommand = null;
        public static RelayCommand MenuTouchline { get { return objmenutouchlineCommand ?? (objmenutouchlineCommand = new RelayCommand(OpenTouchline)); } }

        /// <summary>
        /// Opens the open interest window via OpenInterestWindow.
        /// </summary>
        public RelayCommand OpenInterest { get { return openInterestCommand ?? (openInterestCommand = new RelayCommand(OpenInterestWindow)); } }

        public RelayCommand VARPercetage { get { return varpercentageCommand ?? (varpercentageCommand = new RelayCommand(OpenVARPercentage)); } }

        /// <summary>
        /// Order book commands, pending, returned and fully executed, each bound to its own window
        /// opener.
        /// </summary>
        public RelayCommand PendingOrder { get { return pendingOrderCommand ?? (pendingOrderCommand = new RelayCommand(OpenPendingOrderWindow)); } }

        public RelayCommand ReturnedOrder { get { return rtnedOrderCommand ?? (rtnedOrderCommand = new RelayCommand(OpenRejectedOrderWindow)); } }

        public RelayCommand FullyExecutedOrder { get { return fulyExecOrderCommand ?? (fulyExecOrderCommand = new RelayCommand(OpenFulyExecutedOrder)); } }

        /// <summary>
        /// Stop loss entry and returned stop loss commands open their respective order windows.
        /// </summary>
        public RelayCommand StopLossEntry { get { return slOrderEntryCommand ?? (slOrderEntryCommand = new RelayCommand(OpenStopLossOrderWindow)); } }

        public RelayCommand RetStopLossOrder { get { return slRetOrderCommand ?? (slRetOrderCommand = new RelayCommand(OpenRetStopLosOrderWindow)); } }

        public RelayCommand News { get { return newsCommand ?? (newsCommand = new RelayCommand(OpenNewsWindow)); } }

        public RelayCommand ScripHelp { get { return scriphelpCommand ?? (scriphelpCommand = new RelayCommand(ScripHelpClick)); } }

        /// <summary>
        /// Scrip help and scrip info are separate commands with separate handlers.
        /// </summary>
        public RelayCommand ScripInfo { get { return scripinfoCommand ?? (scripinfoCommand = new RelayCommand(ScripInfoClick)); } }

        public RelayCommand IndexDetails { get { return _IndexDetails ?? (_IndexDetails = new RelayCommand(IndexDetailsClick)); } }

        /// <summary>
        /// Runs AllIndicsClick.
        /// </summary>
        public RelayCommand AllIndices { get { return _AllIndices ?? (_AllIndices = new RelayCommand(AllIndicsClick)); } }


        public RelayCommand Bulletin { get { return bulletinCommand ?? (bulletinCommand = new RelayCommand(BulletinClick)); } }

        private RelayCommand speedtestlinkCommand = null;
        /// <summary>
        /// Runs OpentrlMenu.
        /// </summary>
        public RelayCommand Speedtestlink { get { return speedtestlinkCommand ?? (speedtestlinkCommand = new RelayCommand(OpentrlMenu)); } }

        public RelayCommand MenuMarketPicture { get { return menuMarketPictureCommand ?? (menuMarketPictureCommand = new RelayCommand(OpenMarketPicture)); } }

        public RelayCommand CorporateActionW { get { return corporateActionCommand ?? (corporateActionCommand = new RelayCommand(corporateAction)); } }

        /// <summary>
        /// The TWS help menu item runs SubmitEnquiry.
        /// </summary>
        public RelayCommand TwsHelp { get { return twsHelpCommand ?? (twsHelpCommand = new RelayCommand(SubmitEnquiry)); } }

        public RelayCommand ChangePasswordMenuClick { get { return ChangePasswordMenuCommand ?? (ChangePasswordMenuCommand = new RelayCommand(ChangePassword)); } }

        /// <summary>
        /// Runs OpenRbiReference.
        /// </summary>
        public RelayCommand RBIReferanceRateClick { get { return RBICommand ?? (RBICommand = new RelayCommand(OpenRbiReference)); } }
        /// <summary>
        /// Runs OpenSettings.
        /// </summary>
        public RelayCommand Settings { get { return SettingsCommand ?? (SettingsCommand = new RelayCommand(OpenSettings)); } }

        /// <summary>
        /// Static, so the flag is shared by all MainWindowVM instances rather than kept per
        /// instance.
        /// </summary>
        public static bool isTEClicked { get; set; }



        private RelayCommand menuFunctionKeysCommand = null;
        /// <summary>
        /// Runs OpenMenuFunctionKeys.
        /// </summary>
        public RelayCommand MenuFunctionKeys { get { return menuFunctionKeysCommand ?? (menuFunctionKeysCommand = new RelayCommand(OpenMenuFunctionKeys)); } }

        private RelayCommand objMenuOrderCommand = null;
        public RelayCommand MenuOrder { get { return objMenuOrderCommand ?? (objMenuOrderCommand = new RelayCommand(OpenMenuOrder)); } }

        private RelayCommand menuOnlinePrintingCommand = null;
        /// <summary>
        /// Runs OpenOnlinePrinting.
        /// </summary>
        public RelayCommand OnlinePrinting { get { return menuOnlinePrintingCommand ?? (menuOnlinePrintingCommand = new RelayCommand(OpenOnlinePrinting)); } }

        private RelayCommand _SessionBroadcast = null;
        /// <summary>
        /// Session broadcast, alert catcher and alert catcher settings each have a lazily built
        /// command.
        /// </summary>
        public RelayCommand SessionBroadcast { get { return _SessionBroadcast ?? (_SessionBroadcast = new RelayCommand(OpenSessionBroadcast)); } }

        private RelayCommand _AlertCatcher = null;
        public RelayCommand AlertCatcher { get { return _AlertCatcher ?? (_AlertCatcher = new RelayCommand(OpenAlertCatcher)); } }



        private RelayCommand _AlertCatcherSetting = null;
        public RelayCommand AlertCatcherSetting { get { return _AlertCatcherSetting ?? (_AlertCatcherSetting = new RelayCommand(OpenAlertCatcherSettingView)); } }


        private RelayCommand _oddlotOrderCommand = null;
        /// <summary>
        /// The odd lot menu item runs OpenOddLotOrderView.
        /// </summary>
        public RelayCommand GrabOddLot { get { return _oddlotOrderCommand ?? (_oddlotOrderCommand = new RelayCommand(OpenOddLotOrderView)); } }

        private RelayCommand _basketOrderCommand = null;
        /// <summary>
        /// Basket entry runs OpenBasketOrderView.
        /// </summary>
        public RelayCommand BasketEntry { get { return _basketOrderCommand ?? (_basketOrderCommand = new RelayCommand(OpenBasketOrderView)); } }

        private RelayCommand _MultiLegged = null;
        /// <summary>
        /// Runs OpenMultiLegMarketWatch.
        /// </summary>
        public RelayCommand MultiLegged { get { return _MultiLegged ?? (_MultiLegged = new RelayCommand(OpenMultiLegMarketWatch)); } }



        private RelayCommand _TimeandSale = null;
        /// <summary>
        /// Time and sales, and the option calculator, follow the same lazy command pattern.
        /// </summary>
        public RelayCommand TimeandSale { get { return _TimeandSale ?? (_TimeandSale = new RelayCommand(OpenTimeandSalesView)); } }

        private RelayCommand _OptionCalc = null;
        public RelayCommand OptionCalc { get { return _OptionCalc ?? (_OptionCalc = new RelayCommand(OpenOptionCalculator)); } }

        //Added for Auction 'Pending Offer/Bid' Details Window
        private RelayCommand _AuctionPendingEntry = null;
        /// <summary>
        /// Pending offer and bid details for auctions are opened by OpenMenuAuctionPending.
        /// </summary>
        public RelayCommand AuctionPendingEntry { get { return _AuctionPendingEntry ?? (_AuctionPendingEntry = new RelayCommand(OpenMenuAuctionPending)); } }
        private RelayCommand _AuctionOfferEntry = null;
        /// <summary>
        /// Runs OpenAuctionOfferEntry.
        /// </summary>
        public RelayCommand AuctionOfferEntry { get { return _AuctionOfferEntry ?? (_AuctionOfferEntry = new RelayCommand(OpenAuctionOfferEntry)); } }
        private RelayCommand _AuctionDetails = null;
        /// <summary>
        /// Auction details and auction touchline open separate windows.
        /// </summary>
        public RelayCommand AuctionDetails { get { return _AuctionDetails ?? (_AuctionDetails = new RelayCommand(OpenAuctionWindow)); } }
        private RelayCommand _AuctionTouchLine = null;
        public RelayCommand AuctionTouchLine { get { return _AuctionTouchLine ?? (_AuctionTouchLine = new RelayCommand(OpenAuctionTouchLineWindow)); } }
        private RelayCommand _AuctionBatchEntry = null;
        /// <summary>
        /// Runs OpenMenuAuctionBatch.
        /// </summary>
        public RelayCommand AuctionBatchEntry { get { return _AuctionBatchEntry ?? (_AuctionBatchEntry = new RelayCommand(OpenMenuAuctionBatch)); } }

        private RelayCommand _BowParticipantUser = null;
        /// <summary>
        /// Runs MenuBowParticipantUser.
        /// </summary>
        public RelayCommand BowParticipantUser { get { return _BowParticipantUser ?? (_BowParticipantUser = new RelayCommand(MenuBowParticipantUser)); } }
        /// <summary>
        /// Requires a logged-in user with both a BOW login and BOW permission. Otherwise the call
        /// does nothing.
        /// </summary>
        public void MenuBowParticipantUser(object p)
        {
            if (GETInstance.IsLoggedIN)
                if (GETInstance.IsBOWLoggedIN && GETInstance.IsBowAllowed)
                {
                    // An open BowParticipantUser window is reused. Both paths set the owner, call
                    // GetWindowsLocation and show the window.
                    var BowParticipantUserWindow = Application.Current.Windows.OfType<BowParticipantUser>().FirstOrDefault();

                    if (BowParticipantUserWindow != null)
                    {
                        BowParticipantUserWindow.Owner = Application.Current.MainWindow;
                        BowParticipantUserWindow.Focus();
                        CommonFunctions.GetWindowsLocation(BowParticipantUserWindow);
                        BowParticipantUserWindow.Show();
                    }
                    else
                    {
                        BowParticipantUserWindow = new BowParticipantUser();
                        BowParticipantUserWindow.Activate();
                        BowParticipantUserWindow.Owner = Application.Current.MainWindow;
                        BowParticipantUserWindow.Activate();
                        CommonFunctions.GetWindowsLocation(BowParticipantUserWindow);
                        BowParticipantUserWindow.Focus();
                        BowParticipantUserWindow.Show();
                    }
                    // Registered without removing an earlier entry first, unlike DealerTrader.
                    CommonFunctions.AddInWindowsDict(BowParticipantUserWindow);
                }
        }

        private RelayCommand _BowClientMaster = null;
        /// <summary>
        /// Runs MenuBowClientMaster.
        /// </summary>
        public RelayCommand BowClientMaster { get { return _BowClientMaster ?? (_BowClientMaster = new RelayCommand(MenuBowClientMaster)); } }
        /// <summary>
        /// Uses the same guards as the participant-user handler: login, BOW login and BOW
        /// permission.
        /// </summary>
        public void MenuBowClientMaster(object p)
        {
            if (GETInstance.IsLoggedIN)
                if (GETInstance.IsBOWLoggedIN && GETInstance.IsBowAllowed)
                {
                    // Reuses an open BowClientMaster window or builds a new one. Either way it
                    // gets the main window as owner and a location call before Show.
                    var BowClientMasterWindow = Application.Current.Windows.OfType<BowClientMaster>().FirstOrDefault();

                    if (BowClientMasterWindow != null)
                    {
                        BowClientMasterWindow.Owner = Application.Current.MainWindow;
                        BowClientMasterWindow.Focus();
                        CommonFunctions.GetWindowsLocation(BowClientMasterWindow);
                        BowClientMasterWindow.Show();
                    }
                    else
                    {
                        BowClientMasterWindow = new BowClientMaster();
                        BowClientMasterWindow.Activate();
                        BowClientMasterWindow.Owner = Application.Current.MainWindow;
                        BowClientMasterWindow.Activate();
                        CommonFunctions.GetWindowsLocation(BowClientMasterWindow);
                        BowClientMasterWindow.Focus();
                        BowClientMasterWindow.Show();
                    }
                    // Registered with AddInWindowsDict only, with no prior removal.
                    CommonFunctions.AddInWindowsDict(BowClientMasterWindow);
                }
        }

        //BOWSettings
        private RelayCommand _BOWSettings = null;
        /// <summary>
        /// Runs BowSettingsWindow.
        /// </summary>
        public RelayCommand BOWSettings { get { return _BOWSettings ?? (_BOWSettings = new RelayCommand(BowSettingsWindow)); } }
        /// <summary>
        /// Checks BOW permission and then login. Unlike the other two BOW handlers, it does not
        /// require IsBOWLoggedIN.
        /// </summary>
        public void BowSettingsWindow(object p)
        {
            if (GETInstance.IsBowAllowed)
                if (GETInstance.IsLoggedIN)
                {
                    // This local shares the method's name and hides it inside the block. It refers
                    // to the BowSettings window found or created here.
                    var BowSettingsWindow = Application.Current.Windows.OfType<BowSettings>().FirstOrDefault();

                    if (BowSettingsWindow != null)
                    {
                        BowSettingsWindow.Owner = Application.Current.MainWindow;
                        BowSettingsWindow.Focus();
                        CommonFunctions.GetWindowsLocation(BowSettingsWindow);
                        BowSettingsWindow.Show();
                    }
                    else
                    {
                        BowSettingsWindow = new BowSettings();
                        BowSettingsWindow.Activate();
                        BowSettingsWindow.Owner = Application.Current.MainWindow;
                        BowSettingsWindow.Activate();
                        CommonFunctions.GetWindowsLocation(BowSettingsWindow);
                        BowSettingsWindow.Focus();
                        BowSettingsWindow.Show();
                    }
                    // Registers the settings window in the same way as the other BOW windows.
                    CommonFunctions.AddInWindowsDict(BowSettingsWindow);
                }
        }

        private RelayCommand _ScripHelpCommClick = null;
        /// <summary>
        /// Runs MenuScripHelpCommClickClick.
        /// </summary>
        public RelayCommand ScripHelpCommClick { get { return _ScripHelpCommClick ?? (_ScripHelpCommClick = new RelayCommand(MenuScripHelpCommClickClick)); } }
        /// <summary>
        /// Opens or reuses the ScripInfo3 window and registers it. It then loads one scrip into it,
        /// chosen as described below. If the user is not logged in, nothing happens.
        /// </summary>
        public void MenuScripHelpCommClickClick(object p)
        {
            if (GETInstance.IsLoggedIN)
            {
                var ScripInfoWindow = Application.Current.Windows.OfType<ScripInfo3>().FirstOrDefault();

                if (ScripInfoWindow != null)
                {
                    ScripInfoWindow.Owner = Application.Current.MainWindow;
                    ScripInfoWindow.Focus();
                    CommonFunctions.GetWindowsLocation(ScripInfoWindow);
                    ScripInfoWindow.Show();
                }
                else
                {
                    ScripInfoWindow = new ScripInfo3();
                    ScripInfoWindow.Activate();
                    ScripInfoWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(ScripInfoWindow);
                    ScripInfoWindow.Focus();
                    ScripInfoWindow.Show();
                }
                CommonFunctions.AddInWindowsDict(ScripInfoWindow);

                // Finds an open NormalOrderEntry window. Its visibility is one of the conditions
                // that choose which scrip is loaded.
                var _window = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
                // For BrokerAdmin with a visible order-entry window and BSEMF selected in the
                // scrip watch, the selected scrip is opened. In every other case the first key of
                // the ZALVITRO commodity master is looked up instead.
                if (GETInstance.Role?.ToLower() == Enumerations.Role.BrokerAdmin.ToString() && _window != null && _window.IsVisible && ScripWatchVM.GetInstance.ScripSelectedSegment == Segment.BSEMF.ToString())
                {
                    // The scrip window opens only if the watch's scrip code list has at least one
                    // entry. Convert.ToInt32 turns a null selection into 0, and a selected code of
                    // "532540" becomes 532540.
                    if (ScripWatchVM.GetInstance.ScripCodeLst != null && ScripWatchVM.GetInstance.ScripCodeLst.Count > 0) OpenScripWindow(Convert.ToInt32(ScripWatchVM.GetInstance.ScripCodeSelected));
                } else
                {
                    // An empty ZALVITRO commodity collection means no lookup. Otherwise
                    // ElementAt(0) takes the first key in enumeration order, so keys enumerating
                    // as 7001 then 7002 load 7001.
                    if (MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Count > 0)
                    {
                        NseZalvitroCommonInfoModel.GetInstance.ScripInfoLookOut(Convert.ToInt32(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.ElementAt(0).Key));
                    }
                }
            }
        }

        //Added for opening Auction Trade Window
        private RelayCommand _AuctionTrade = null;
        /// <summary>
        /// Runs OpenAuctionTrdWindow.
        /// </summary>
        public RelayCommand AuctionTrade { get { return _AuctionTrade ?? (_AuctionTrade = new RelayCommand(OpenAuctionTrdWindow)); } }

        private RelayCommand _basketProfilingCommand = null;
        /// <summary>
        /// Basket profiling opens through OpenMenuBasketProfilingWindow.
        /// </summary>
        public RelayCommand BasketProfiling { get { return _basketProfilingCommand ?? (_basketProfilingCommand = new RelayCommand(OpenMenuBasketProfilingWindow)); } }

        private RelayCommand _optionChainCommand = null;
        /// <summary>
        /// Runs OpenOptionChainWindow.
        /// </summary>
        public RelayCommand OptionChain { get { return _optionChainCommand ?? (_optionChainCommand = new RelayCommand(OpenOptionChainWindow)); } }

        private RelayCommand _openOdrDelCommand = null;
        /// <summary>
        /// Runs OpenOrderDeleteClick.
        /// </summary>
        public RelayCommand OpenOrderDelete { get { return _openOdrDelCommand ?? (_openOdrDelCommand = new RelayCommand(OpenOrderDeleteClick)); } }

        private RelayCommand _QuoteEntry = null;
        /// <summary>
        /// The quote entry menu item runs QuoteEntryone.
        /// </summary>
        public RelayCommand QuoteEntry { get { return _QuoteEntry ?? (_QuoteEntry = new RelayCommand(QuoteEntryone)); } }

        private RelayCommand menuEmailCommand = null;
        /// <summary>
        /// Email, theme and column settings each have their own lazily built command.
        /// </summary>
        public RelayCommand MenuEmail { get { return menuEmailCommand ?? (menuEmailCommand = new RelayCommand(OpenEmailWindow)); } }
        private RelayCommand menuThemeCommand = null;
        public RelayCommand MenuTheme { get { return menuThemeCommand ?? (menuThemeCommand = new RelayCommand(OpenThemeWindow)); } }
        private RelayCommand menuColumnCommand = null;
        public RelayCommand MenuColumn { get { return menuColumnCommand ?? (menuColumnCommand = new RelayCommand(OpenColumnWindow)); } }

        private RelayCommand menuColorsCommand = null;
        /// <summary>
        /// Runs OpenColorsWindow.
        /// </summary>
        public RelayCommand MenuColors { get { return menuColorsCommand ?? (menuColorsCommand = new RelayCommand(OpenColorsWindow)); } }

        private RelayCommand menuProxysettingCommand = null;
        /// <summary>
        /// Proxy, client and IP settings commands open separate settings windows.
        /// </summary>
        public RelayCommand MenuProxysetting { get { return menuProxysettingCommand ?? (menuProxysettingCommand = new RelayCommand(OpenProxyWindow)); } }
        private RelayCommand menuClientsCommand = null;
        public RelayCommand MenuClients { get { return menuClientsCommand ?? (menuClientsCommand = new RelayCommand(OpenClientWindow)); } }
        private RelayCommand menuIPSettingsCommand = null;
        public RelayCommand MenuIPSettings { get { return menuIPSettingsCommand ?? (menuIPSettingsCommand = new RelayCommand(OpenIPWindow)); } }
        private RelayCommand _BatchOrders = null;
        /// <summary>
        /// Runs OpenMenuBatchOrders.
        /// </summary>
        public RelayCommand BatchOrders { get { return _BatchOrders ?? (_BatchOrders = new RelayCommand(OpenMenuBatchOrders)); } }

        private RelayCommand _MarketReportsV = null;
        /// <summary>
        /// Runs OpenMarketReportsView.
        /// </summary>
        public RelayCommand MarketReportsV { get { return _MarketReportsV ?? (_MarketReportsV = new RelayCommand(OpenMarketReportsView)); } }

        /// <summary>
        /// Runs OpenTrdEntitlement.
        /// </summary>
        public RelayCommand TrdEntitlement { get { return _TrdEntitlement ?? (_TrdEntitlement = new RelayCommand(OpenTrdEntitlement)); } }

        //Display Trading Feed
        public RelayCommand DisplayTradeFeed { get { return _DisplayTradeFeed ?? (_DisplayTradeFeed = new RelayCommand(DisplayFeed)); } }

        /// <summary>
        /// Runs DisplayAdminWindow.
        /// </summary>
        public RelayCommand DisplayAdminOTP { get { return _DisplayAdminOTP ?? (_DisplayAdminOTP = new RelayCommand(DisplayAdminWindow)); } }

        /// <summary>
        /// Saving the workspace runs RenvanixSaveWorkspaceClick.
        /// </summary>
        public RelayCommand SaveWorkspace { get { return _Workspace ?? (_Workspace = new RelayCommand(RenvanixSaveWorkspaceClick)); } }

        /// <summary>
        /// Broker limit and broker limit settings are separate commands with separate handlers.
        /// </summary>
        public RelayCommand BrokerLimit { get { return _BrokerLimit ?? (_BrokerLimit = new RelayCommand(OpenBrokerLimit)); } }

        //SummaryReportCommand
        public RelayCommand SummaryReportCommand { get { return _SummaryReportCommand ?? (_SummaryReportCommand = new RelayCommand(OpenSummaryReport)); } }

        /// <summary>
        /// Runs OpenBrokerLimitSettings.
        /// </summary>
        public RelayCommand BrokerLimitSettings { get { return _BrokerLimitSettings ?? (_BrokerLimitSettings = new RelayCommand(OpenBrokerLimitSettings)); } }

        //DoNotShowSetting
        public RelayCommand DoNotShowSetting { get { return _DoNotShowSetting ?? (_DoNotShowSetting = new RelayCommand(OpenDoNotShowSetting)); } }
        /// <summary>
        /// Backing field for the Sensex graph command.
        /// </summary>
        private RelayCommand _SensexGraphCommand = null;
        /// <summary>
        /// Runs SensexGrpah.
        /// </summary>
        public RelayCommand SensexGraphCommand { get { return _SensexGraphCommand ?? (_SensexGraphCommand = new RelayCommand(SensexGrpah)); } }
    }
}
