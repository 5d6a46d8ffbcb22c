/*
 * Handles the main window's menu commands. Each handler first checks the login session (logged in,
 * role, exchange connection). It then does one of three things: shows a placeholder message, opens
 * or re-shows a single tool window owned by the main window, or starts auction and odd-lot work.
 * The auction and odd-lot handlers share one flow. They mark their side as wanted, then open the
 * screen at once if the personal download is complete, or else go through CheckForMapConnection.
 * That method registers for the auction broadcast and, once IsMapsConnected holds a value other
 * than 0 or 1, starts the personal download. Workspace saving writes the visibility of every named
 * window to a per-user ini file.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor.Auction;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.Processor.Trade;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Alerts;
using CommonFrontEnd.View.Auction;
using CommonFrontEnd.View.Option_Chain;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.ViewModel.Trade;
using Microsoft.Win32;
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security;
using System.Windows;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using UtilityUI = MarketWatch.Shared.SessionData;
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {

        /// <summary>
        /// Called when [menu session broadcast click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuSessionBroadcastClick(object p)
        {
            // The placeholder message appears only for a logged-in session; otherwise the click
            // does nothing and no warning is shown.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.SessionBroadcast);
        }

        /// <summary>
        /// CheckBoltAdminRegistered
        /// </summary>
        public void CheckBoltAdminRegistered()
        {
            // Authentication is attempted if either the equity connection or the BOW login is up;
            // one of the two is enough.
            if (UtilityUI.GETInstance.IsEqConnected || UtilityUI.GETInstance.IsBOWLoggedIN)
            {
                // The socket flag is cleared before the logon request is built, so the session
                // reports this socket as not connected from here on; nothing in this method sets
                // it back.
                UtilityUI.GETInstance.IsInstSocketConnected = false;
                EAuthenticationINSTRequest Authentication = new EAuthenticationINSTRequest();
                // The member and trader ids are converted with Convert.ToInt32; text that is not a
                // whole number makes it throw, and this method has no catch.
                Authentication.SourceMember = Convert.ToInt32(UtilityUI.GETInstance.MemberId);
                Authentication.SourceTrader = Convert.ToInt32(UtilityUI.GETInstance.TraderId);
                // Target member and trader are both -1 and the random key is 0; these fixed values
                // are sent unchanged on every logon request.
                Authentication.TargetMember = -1;
                Authentication.TargetTrader = -1;
                Authentication.RandomKey = 0;
                // On a Zalvitro terminal the admin password of the settings file's login section is
                // used. On any other terminal the user's decrypted login password is used.
                if (UtilityUI.GETInstance.IsZalvitroTerminal)
                    Authentication.Password = parser.GetSetting(Constants_CFE.Login, ConstantMessages.ZALVITROAdminPassword);
                else
                    Authentication.Password = UtilityUI.GETInstance.DecryptedPassword;
                // A new processor is created for each call and handed the request; this method
                // neither waits for nor reads any reply.
                INSTAuthenticationProcessor processor = new INSTAuthenticationProcessor();
                processor.ProcessLogonRequest(Authentication);
            }
            else
                MessageBox.Show(ConstantMessages.PleaseLogonTrapFirst, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
        }

        /// <summary>
        /// Called when [menu online print click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuOnlinePrintClick(object p)
        {
            // As with the other placeholder items, a session that is not logged in gets no
            // response at all.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.OnlinePrint);
        }

        /// <summary>
        /// Called when [menu bow participant user click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuBowParticipantUserClick(object p)
        {
            // Only logged-in sessions see the placeholder message for this item.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.BOW_ParticipantUser);
        }

        /// <summary>
        /// Called when [menu bow client master click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuBowClientMasterClick(object p)
        {
            // The click is ignored unless the session is logged in.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.BOW_ClientMaster);
        }

        /// <summary>
        /// Called when [menu alert catcher click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuAlertCatcherClick(object p)
        {
            // Without a login the click does nothing and no message is shown.
            if (UtilityUI.GETInstance.IsLoggedIN)
            {
                // The application's open windows are searched for an existing alert catcher, so
                // repeated clicks reuse one window instead of opening a second.
                AlertCatcher AlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
                if (AlertCatcher != null)
                {
                    // A reused window keeps its current position; only a newly created window is
                    // placed through GetWindowsLocation.
                    AlertCatcher.Focus();
                    AlertCatcher.Owner = Application.Current.MainWindow;
                    AlertCatcher.Show();
                }
                else
                {
                    // A newly created alert catcher is positioned, owned by the main window and
                    // shown. The alert catcher settings window behaves the same way.
                    AlertCatcher = new AlertCatcher();
                    CommonFunctions.GetWindowsLocation(AlertCatcher);
                    AlertCatcher.Activate();
                    AlertCatcher.Owner = Application.Current.MainWindow;
                    AlertCatcher.Show();
                }
                // The window is registered in the windows dictionary on both paths, without first
                // removing any earlier entry under its name.
                CommonFunctions.AddInWindowsDict(AlertCatcher);
            }
        }

        /// <summary>
        /// Called when [menu alert catcher setting click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuAlertCatcherSettingClick(object p)
        {
            // Follows the same single-instance pattern as the alert catcher: reuse the open
            // window, or create, position and show a new one.
            if (UtilityUI.GETInstance.IsLoggedIN)
            {
                AlertCatcherSetting AlertCatcherSetting = Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault();
                if (AlertCatcherSetting != null)
                {
                    AlertCatcherSetting.Focus();
                    AlertCatcherSetting.Owner = Application.Current.MainWindow;
                    AlertCatcherSetting.Show();
                }
                else
                {
                    AlertCatcherSetting = new AlertCatcherSetting();
                    CommonFunctions.GetWindowsLocation(AlertCatcherSetting);
                    AlertCatcherSetting.Activate();
                    AlertCatcherSetting.Owner = Application.Current.MainWindow;
                    AlertCatcherSetting.Show();
                }
                // Registration happens on both the reuse and the create path.
                CommonFunctions.AddInWindowsDict(AlertCatcherSetting);
            }
        }

        /// <summary>
        /// Called when [menu grab odd lot button click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuGrabOddLotClick(object p)
        {
            // Any exception from the checks, from opening the screen or from the map connection is
            // logged with -1 and swallowed, so the menu click never throws.
            try
            {
                // Only the Trader role proceeds. Other roles get no message, while a trader
                // without an exchange connection gets a warning.
                if (UtilityUI.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        // The odd-lot flag is set before either path is taken, because
                        // CheckForMapConnection needs IsOddLotConnected to be true before it will
                        // start the odd-lot personal download.
                        UtilityAuctionDetails.GetInstance.IsOddLotConnected = true;
                        // WindowNamesforODDLot records the requested screen and is passed to
                        // OpenAuctionScreen when the download is already complete.
                        WindowNamesforODDLot = ConstantMessages.GrabODDLot;
                        // A completed download opens the screen immediately. Otherwise the map
                        // check runs, which may only send the broadcast registration and open
                        // nothing yet.
                        if (UtilityAuctionDetails.GetInstance.IsOddLotPrsonalDwnldComplt)
                            MemoryManager.OpenAuctionScreen(WindowNamesforODDLot);
                        else
                            CheckForMapConnection(ConstantMessages.GrabODDLot);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // The error is logged and not rethrown; the user gets no message from this catch.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }

        /// <summary>
        /// CheckForMapConnection
        /// </summary>
        public void CheckForMapConnection(string ScreenName)
        {
            // IsMapsConnected works as three states: 0 means not registered, 1 means registration
            // sent and pending, and any other value is treated as connected. For example, a first
            // click sees 0, sends the registration and sets 1; a second click before the value
            // changes only shows the in-progress message.
            if (UtilityAuctionDetails.GetInstance.IsMapsConnected == 0)
            {
                // The state is set to 1 before the request is sent, so a click that arrives while
                // registration is under way takes the in-progress branch instead of sending again.
                UtilityAuctionDetails.GetInstance.IsMapsConnected = 1;
                AuctionOrderRequestProcessor processor = new AuctionOrderRequestProcessor(new Processor.Auction.Auction());
                processor.ProcessRequest(ConstantMessages.RegisterAuctionBroadcast);
                // ScreenName is stored on the shared auction details only on this registration
                // path; the connected branch uses its parameter and does not store it.
                UtilityAuctionDetails.GetInstance.ScreenName = ScreenName;
                // The admin trade view's auction connect flag is set to false while registration
                // is outstanding.
                AdminTradeViewVM.btnAuctionConnectEnability = false;
            }
            else if (UtilityAuctionDetails.GetInstance.IsMapsConnected == 1)
            {
                // While registration is pending, the user is only told that the connection is in
                // progress and nothing is sent.
                MessageBox.Show(ConstantMessages.AuctionMapConnect, ConstantMessages.MapConnectionInProgress, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            else
            {
                // Once connected, the screen name decides which download starts: the odd-lot
                // personal download for the odd-lot screen, and the auction lot-size request for
                // any other name.
                if (ScreenName == ConstantMessages.GrabODDLot)
                {
                    // The download starts only if it has not finished and the odd-lot side is
                    // marked wanted. If it has already finished, nothing happens and this method
                    // does not open the screen.
                    if (!UtilityAuctionDetails.GetInstance.IsOddLotPrsonalDwnldComplt && UtilityAuctionDetails.GetInstance.IsOddLotConnected)
                    {
                        StartOddLotPersonalDownload();
                    }
                }
                else
                {
                    if (!UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt && UtilityAuctionDetails.GetInstance.IsAuctionConnected)
                    {
                        // For auction screens the lot-size request is sent, again only when the
                        // auction personal download is incomplete and the auction side is marked
                        // wanted.
                        AuctionOrderRequestProcessor processor = new AuctionOrderRequestProcessor(new Processor.Auction.Auction());
                        processor.ProcessRequest(ConstantMessages.AuctionLotSize);
                    }
                }
            }
        }

        /// <summary>
        /// StartOddLotPersonalDownload
        /// </summary>
        public static void StartOddLotPersonalDownload()
        {
            // The three requests go out in this order: online user, return order, then trade. Each
            // starter clears the shared PersonalReplyReceived and EndofdownloadReceived flags
            // before sending, so the last clear comes from StartTradeDownload.
            UserOnlineDownload();
            StartReturnOrderDownload();
            StartTradeDownload();
        }

        /// <summary>
        /// StartReturnOrderDownload
        /// </summary>
        public static void StartReturnOrderDownload()
        {
            // Both shared reply flags are cleared before the request is sent, so a flag seen
            // afterwards is not left over from an earlier request.
            UtilityUI.GETInstance.PersonalReplyReceived = false;
            UtilityUI.GETInstance.EndofdownloadReceived = false;
            OrderRequestProcessor _processor = null;
            OrderNomralRequest orderRequest = new OrderNomralRequest();
            // All time fields are "0" strings and the message tag is 604, the same values
            // UserOnlineDownload and StartTradeDownload send.
            orderRequest.Hour = "0";
            orderRequest.Minute = "0";
            orderRequest.Second = "0";
            orderRequest.Filler = "0";
            orderRequest.MessageTag = 604;
            // The processor wraps OrderRetPersonalDownload and is sent the ReturnOrder command
            // number; only the wrapped object and the command differ from UserOnlineDownload.
            _processor = new OrderRequestProcessor(new OrderRetPersonalDownload());
            _processor.ProcessRequest(orderRequest, (int)Enumerations.OrderCommandNo.ReturnOrder);
        }

        /// <summary>
        /// Sends the online user request with the same field values as StartReturnOrderDownload,
        /// but wrapped in OrderNormalPersonalDownload with the OnlineUserProformaReq command. It is
        /// private, so here it runs only as the first step of StartOddLotPersonalDownload.
        /// </summary>
        private static void UserOnlineDownload()
        {
            UtilityUI.GETInstance.PersonalReplyReceived = false;
            UtilityUI.GETInstance.EndofdownloadReceived = false;
            OrderRequestProcessor _processor = null;
            OrderNomralRequest orderRequest = new OrderNomralRequest();
            orderRequest.Hour = "0";
            orderRequest.Minute = "0";
            orderRequest.Second = "0";
            orderRequest.Filler = "0";
            orderRequest.MessageTag = 604;
            // Each call builds a fresh processor; no processor is kept between requests.
            _processor = new OrderRequestProcessor(new OrderNormalPersonalDownload());
            _processor.ProcessRequest(orderRequest, (int)Enumerations.OrderCommandNo.OnlineUserProformaReq);
        }

        /// <summary>
        /// StartTradeDownload
        /// </summary>
        public static void StartTradeDownload()
        {
            // The reply flags are cleared even when the role check below stops the request from
            // being sent.
            UtilityUI.GETInstance.PersonalReplyReceived = false;
            UtilityUI.GETInstance.EndofdownloadReceived = false;
            TradeRequest tradeRequest = new TradeRequest();
            // Begin and end sequence numbers are both 1, and exchange, market and partition are
            // fixed at 1; none of these values comes from the session.
            tradeRequest.AppBeginSequenceNum = 1;
            tradeRequest.AppEndSequenceNum = 1;
            tradeRequest.Exchange = 1;
            tradeRequest.Market = 1;
            tradeRequest.PartitionID = 1;
            tradeRequest.ReservedField = 0;
            tradeRequest.Hour = "0";
            tradeRequest.Minute = "0";
            tradeRequest.Second = "0";
            tradeRequest.Filler = "0";
            tradeRequest.MessageTag = 604;
            // The processor is built for every role, but the request is sent only for the Trader
            // role. For any other role, this method clears the reply flags and sends nothing.
            TradeRequestProcessor processor = new TradeRequestProcessor(new TraderTradePersonalDownload());
            if (UtilityUI.GETInstance.Role == Enumerations.Role.Trader.ToString())
            {
                processor.ProcessRequest(tradeRequest, (int)Enumerations.OrderCommandNo.TraderTradePersonalDownload);
            }
        }

        /// <summary>
        /// Called when [add odd lot order click].
        /// </summary>
        /// <param name="e">The e.</param>
        public void AddOddLotOrderClick(object e)
        {
            // Exceptions are logged with -1 and swallowed, including a failed cast of the window's
            // DataContext.
            try
            {
                // Only the Trader role may open this window; other roles get no message.
                if (UtilityUI.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        // The open windows are searched first so that only one odd-lot order entry
                        // window exists.
                        GrabOddLotOrderEntry GrabOddLotOrderEntry = Application.Current.Windows.OfType<GrabOddLotOrderEntry>().FirstOrDefault();
                        if (GrabOddLotOrderEntry != null)
                        {
                            // The theme is applied only when the view model's WindowColour is not
                            // empty, and the click parameter is passed to SetResetTheme as is. If
                            // DataContext is not a GrabOddLotOrderEntryVM, the cast throws and the
                            // catch logs it.
                            if (((GrabOddLotOrderEntryVM)GrabOddLotOrderEntry.DataContext).WindowColour != string.Empty)
                                ((GrabOddLotOrderEntryVM)GrabOddLotOrderEntry.DataContext).SetResetTheme(e);
                            GrabOddLotOrderEntry.Owner = Application.Current.MainWindow;
                            // Unlike most handlers in this file, the reused window is also
                            // repositioned through GetWindowsLocation before it is shown.
                            CommonFunctions.GetWindowsLocation(GrabOddLotOrderEntry);
                            GrabOddLotOrderEntry.Show();
                            GrabOddLotOrderEntry.Focus();
                        }
                        else
                        {
                            GrabOddLotOrderEntry = new GrabOddLotOrderEntry();
                            if (((GrabOddLotOrderEntryVM)GrabOddLotOrderEntry.DataContext).WindowColour != string.Empty)
                                ((GrabOddLotOrderEntryVM)GrabOddLotOrderEntry.DataContext).SetResetTheme(e);
                            GrabOddLotOrderEntry.Owner = Application.Current.MainWindow;
                            GrabOddLotOrderEntry.Activate();
                            CommonFunctions.GetWindowsLocation(GrabOddLotOrderEntry);
                            GrabOddLotOrderEntry.Show();
                        }
                        // Any dictionary entry under the window's name is removed before the
                        // window is added again, so the dictionary ends up holding the current
                        // instance under that name.
                        CommonFunctions.RemoveFromWindowsDict(GrabOddLotOrderEntry?.Name);
                        CommonFunctions.AddInWindowsDict(GrabOddLotOrderEntry);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }
        /// <summary>
        /// Called when [menu basket entry click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuBasketEntryClick(object p)
        {
            // Every role except Admin may open basket entry. Without a login nothing happens, and
            // an Admin gets no message.
            if (UtilityUI.GETInstance.IsLoggedIN)
                if (UtilityUI.GETInstance.Role != Enumerations.Role.Admin.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        BasketOrderEntry BasketOrderEntry = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
                        if (BasketOrderEntry != null)
                        {
                            // A minimized window is set back to normal before it is shown again,
                            // so the reused window reappears at its normal size.
                            if (BasketOrderEntry.WindowState == WindowState.Minimized) BasketOrderEntry.WindowState = WindowState.Normal;
                            BasketOrderEntry.Owner = Application.Current.MainWindow;
                            BasketOrderEntry.Focus();
                            BasketOrderEntry.Show();
                        }
                        else
                        {
                            // A new window is positioned through GetWindowsLocation before it is
                            // given an owner and shown.
                            BasketOrderEntry = new BasketOrderEntry();
                            CommonFunctions.GetWindowsLocation(BasketOrderEntry);
                            BasketOrderEntry.Owner = Application.Current.MainWindow;
                            BasketOrderEntry.Activate();
                            BasketOrderEntry.Show();
                        }
                        // Keyboard focus is moved to the basket window's first field (the basket)
                        // every time, whether the window was reopened or newly created.
                        if (BasketOrderEntry != null) BasketOrderEntry.basketComboBox.Focus();
                        // The window is added to the windows dictionary on both paths.
                        CommonFunctions.AddInWindowsDict(BasketOrderEntry);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
        }


        /// <summary>
        /// Called when [menu multi legged click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuMultiLeggedClick(object p)
        {
            // For a session that is not logged in, the click is ignored.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.MultiLegged);
        }

        /// <summary>
        /// Called when [menu time and sale click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuTimeandSaleClick(object p)
        {
            // The placeholder message is shown only after the login check passes.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.TimeandSale);
        }

        /// <summary>
        /// Called when [menu option calc click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuOptionCalcClick(object p)
        {
            // Single-instance window handling is guarded only by the login check, so every role
            // may open the calculator.
            if (UtilityUI.GETInstance.IsLoggedIN)
            {
                OptionCaculator OptionCalculator = Application.Current.Windows.OfType<OptionCaculator>().FirstOrDefault();
                if (OptionCalculator != null)
                {
                    // A minimized calculator is restored to normal before it is repositioned and
                    // shown.
                    if (OptionCalculator.WindowState == WindowState.Minimized) OptionCalculator.WindowState = WindowState.Normal;
                    CommonFunctions.GetWindowsLocation(OptionCalculator);
                    OptionCalculator.Owner = Application.Current.MainWindow;
                    OptionCalculator.Focus();
                    OptionCalculator.Show();
                    // Only the reused window has its SystemTimeText refreshed, from GetCurrentTime
                    // in the OptionSetTimeFormat; a new window gets no such update here.
                    DateTime SystemDate = CommonFunctions.GetCurrentTime();
                    OptionCalculatorVM.GETInstance.SystemTimeText = Convert.ToDateTime(SystemDate).ToString(ConstantMessages.OptionSetTimeFormat);
                }
                else
                {
                    OptionCalculator = new OptionCaculator();
                    CommonFunctions.GetWindowsLocation(OptionCalculator);
                    OptionCalculator.Owner = Application.Current.MainWindow;
                    OptionCalculator.Activate();
                    OptionCalculator.Focus();
                    OptionCalculator.Show();
                }
                // The old dictionary entry for this name is removed before the current window is
                // added back.
                CommonFunctions.RemoveFromWindowsDict(OptionCalculator?.Name);
                CommonFunctions.AddInWindowsDict(OptionCalculator);
            }
        }


        /// <summary>
        /// Called when [menu auction offer entry pending click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuAuctionPendingEntryClick(object p)
        {
            try
            {
                // Only the Trader role continues; other roles get no message and nothing is sent.
                if (UtilityUI.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        // IsAuctionConnected is set first because CheckForMapConnection needs it
                        // before it will send the lot-size request for auction screens.
                        UtilityAuctionDetails.GetInstance.IsAuctionConnected = true;
                        // WindowNames is the shared field handed to OpenAuctionScreen; each
                        // auction handler overwrites it with its own screen name.
                        WindowNames = ConstantMessages.AuctionPending;
                        if (UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt)
                            MemoryManager.OpenAuctionScreen(WindowNames);
                        else
                            CheckForMapConnection(ConstantMessages.AuctionPending);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // Exceptions are logged and swallowed, so the menu click never throws.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }

        /// <summary>
        /// Called when [menu auction offer entry1 click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuAuctionOfferEntry1Click(object p)
        {
            try
            {
                // The same Trader-only flow as the pending auction screen, with the offer entry
                // screen name.
                if (UtilityUI.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        // Marks the auction side wanted before the completed-download check.
                        UtilityAuctionDetails.GetInstance.IsAuctionConnected = true;
                        WindowNames = ConstantMessages.AuctionOfferEntry;
                        if (UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt)
                            MemoryManager.OpenAuctionScreen(WindowNames);
                        else
                            CheckForMapConnection(ConstantMessages.AuctionOfferEntry);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // Logged with -1 and not rethrown.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }

        /// <summary>
        /// Called when [menu auction details click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuAuctionDetailsClick(object p)
        {
            // Trader-only, following the shared auction flow with the auction details screen name.
            try
            {
                if (UtilityUI.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        // The auction flag is set whether the screen opens at once or the map
                        // connection runs.
                        UtilityAuctionDetails.GetInstance.IsAuctionConnected = true;
                        WindowNames = ConstantMessages.AuctionDetails;
                        if (UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt)
                            MemoryManager.OpenAuctionScreen(WindowNames);
                        else
                            CheckForMapConnection(ConstantMessages.AuctionDetails);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed here as well.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }



        /// <summary>
        /// Opens the auction touchline screen through the same flow as the other auction menus, but
        /// with no role or login check; any session with an exchange connection may proceed.
        /// </summary>
        public void MenuAuctionTouchLineClick(object p)
        {
            try
            {
                // The exchange connection is the only condition checked before the auction flag is
                // set.
                if (UtilityUI.GETInstance.IsEqConnected)
                {
                    UtilityAuctionDetails.GetInstance.IsAuctionConnected = true;
                    WindowNames = ConstantMessages.AuctionTouchline;
                    if (UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt)
                        MemoryManager.OpenAuctionScreen(WindowNames);
                    else
                        CheckForMapConnection(ConstantMessages.AuctionTouchline);
                }
                else
                    MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);

            }
            catch (Exception ex)
            {
                // Errors are logged with -1 and swallowed.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }



        /// <summary>
        /// MenuAuctionBatchEntryClick.
        /// </summary>
        /// <param name="p">parameter p</param>
        public void MenuAuctionBatchEntryClick(object p)
        {
            try
            {
                // Only traders reach the batch order screen; other roles get no response.
                if (UtilityUI.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        // Sets the shared auction flag used by CheckForMapConnection.
                        UtilityAuctionDetails.GetInstance.IsAuctionConnected = true;
                        WindowNames = ConstantMessages.AuctionBatchOrder;
                        if (UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt)
                            MemoryManager.OpenAuctionScreen(WindowNames);
                        else
                            CheckForMapConnection(ConstantMessages.AuctionBatchOrder);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // The exception is logged and not rethrown.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }

        /// <summary>
        /// Called when [menu auction trade click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuAuctionTradeClick(object p)
        {
            try
            {

                // The Admin and non-Admin branches take the same steps: check the auction slot
                // flag, check the exchange connection, then open the screen or run the map
                // connection.
                if (UtilityUI.GETInstance.Role == Enumerations.Role.Admin.ToString())
                {
                    // When IsAuctionTradeEnabled is false, the click does nothing and no message
                    // is shown.
                    if (MemoryManager.IsAuctionTradeEnabled)//to check if auction slot time is valid or not.
                    {
                        if (UtilityUI.GETInstance.IsEqConnected)
                        {
                            UtilityAuctionDetails.GetInstance.IsAuctionConnected = true;
                            WindowNames = ConstantMessages.AuctionTrade;
                            if (UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt)
                                MemoryManager.OpenAuctionScreen(WindowNames);
                            else
                                CheckForMapConnection(ConstantMessages.AuctionTrade);
                        }
                        else
                            MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
                else
                {
                    // The same slot check applies to every non-Admin role, so traders and other
                    // roles are treated alike here.
                    if (MemoryManager.IsAuctionTradeEnabled)//to check if auction slot time is valid or not.
                    {
                        if (UtilityUI.GETInstance.IsEqConnected)
                        {
                            UtilityAuctionDetails.GetInstance.IsAuctionConnected = true;
                            WindowNames = ConstantMessages.AuctionTrade;
                            if (UtilityAuctionDetails.GetInstance.IsAuctionPrsonalDwnldComplt)
                                MemoryManager.OpenAuctionScreen(WindowNames);
                            else
                                CheckForMapConnection(ConstantMessages.AuctionTrade);
                        }
                        else
                            MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure in these steps is logged and swallowed.
                ExceptionUtility.LogError(ex, -1, ConstantMessages.LogException);
            }
        }

        /// <summary>
        /// Called when [menu basket profiling click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuBasketProfilingClick(object p)
        {
            // Only logged-in, non-Admin sessions with an exchange connection can open basket
            // profiling; Admin gets no message.
            if (UtilityUI.GETInstance.IsLoggedIN)
                if (UtilityUI.GETInstance.Role != Enumerations.Role.Admin.ToString())
                {
                    if (UtilityUI.GETInstance.IsEqConnected)
                    {
                        BasketProfiling BasketProfiling = Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
                        if (BasketProfiling != null)
                        {
                            if (BasketProfiling.WindowState == WindowState.Minimized) BasketProfiling.WindowState = WindowState.Normal;
                            // Both the reused and the new window call Activate, Show and Focus;
                            // only the new window is placed through GetWindowsLocation.
                            BasketProfiling.Activate();
                            BasketProfiling.Owner = Application.Current.MainWindow;
                            BasketProfiling.Show();
                            BasketProfiling.Focus();
                        }
                        else
                        {
                            BasketProfiling = new BasketProfiling();
                            CommonFunctions.GetWindowsLocation(BasketProfiling);
                            BasketProfiling.Activate();
                            BasketProfiling.Owner = Application.Current.MainWindow;
                            BasketProfiling.Show();
                            BasketProfiling.Focus();
                        }
                        // Registered in the windows dictionary without removing an earlier entry
                        // first.
                        CommonFunctions.AddInWindowsDict(BasketProfiling);
                    }
                    else
                        MessageBox.Show(ConstantMessages.NotConnectedToExchange, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
        }

        /// <summary>
        /// Called when [menu option chain click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuOptionChainClick(object p)
        {
            // The option chain needs only a login, so any role may open it.
            if (UtilityUI.GETInstance.IsLoggedIN)
            {
                OptionChain OptionChain = Application.Current.Windows.OfType<OptionChain>().FirstOrDefault();
                if (OptionChain != null)
                {
                    // A minimized option chain is restored to normal before it is activated and
                    // shown.
                    if (OptionChain.WindowState == WindowState.Minimized) OptionChain.WindowState = WindowState.Normal;
                    OptionChain.Owner = Application.Current.MainWindow;
                    OptionChain.Activate();
                    OptionChain.Show();
                    OptionChain.Focus();
                }
                else
                {
                    OptionChain = new OptionChain();
                    CommonFunctions.GetWindowsLocation(OptionChain);
                    OptionChain.Owner = Application.Current.MainWindow;
                    OptionChain.Activate();
                    OptionChain.Focus();
                    OptionChain.Show();
                }
                // Any earlier entry under this window's name is removed before the current window
                // is registered.
                CommonFunctions.RemoveFromWindowsDict(OptionChain?.Name);
                CommonFunctions.AddInWindowsDict(OptionChain);
            }

        }

        /// <summary>
        /// Called when [menu open order delete click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuOpenOrderDeleteClick(object p)
        {
            // Logged-in sessions get the placeholder message; others get nothing.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.OpenOrderDelete);
        }

        /// <summary>
        /// Called when [menu quote entry click].
        /// </summary>
        /// <param name="p">The p.</param>
        public void MenuQuoteEntryClick(object p)
        {
            // The click has no effect unless the session is logged in.
            if (UtilityUI.GETInstance.IsLoggedIN)
                CommonFunctions.WindowComingSoonMSG(ConstantMessages.QuoteEntry);
        }

        /// <summary>
        /// Saves the workspace object.
        /// </summary>
        /// <param name="p">The p.</param>
        public void SaveWorkspace_Click(object p)
        {
            // Writes each named window's visibility to a per-user ini file, plus the order entry
            // checkbox states when a basket order window exists. It then confirms with a message
            // box.
            string FileName = string.Empty;
            string MemberID = UtilityUI.GETInstance.MemberId.ToString();
            string TraderID = UtilityUI.GETInstance.TraderId.ToString();

            // The folder is CurrentDirectory combined with WorkspacePath and made absolute.
            // FileName and the Inifile suffix are appended to it directly with no separator added,
            // so WorkspacePath must end in a separator for the file to land inside that folder.
            DirectoryInfo di = new DirectoryInfo(Path.GetFullPath(Path.Combine(UtilityUI.GETInstance.CurrentDirectory, ConstantMessages.WorkspacePath)));
            FileName = di.ToString() + UtilityUI.GETInstance.FileName + ConstantMessages.Inifile;

            // Settings are added to this parser in memory and written to the same path by
            // SaveSettings after the loop.
            IniParser ini = new IniParser(FileName.ToString());

            WindowCollection coll = new WindowCollection();
            coll = Application.Current.Windows;
            int count = coll.Count;
            // The collection is walked from the last index down to 0.
            for (int i = count - 1; i >= 0; --i)
            {
                Window checkWindow = coll[i];

                // Windows whose Name ends in any of the five excluded names (info, exception, RBT
                // tool, notification, status) are skipped and never written.
                if (!(new string[] { ConstantMessages.InfoWindow, ConstantMessages.ExceptionWindow, ConstantMessages.RBTTool, ConstantMessages.NotificationWindow, ConstantMessages.StatusSmlr }.Any(x => checkWindow.Name.EndsWith(x))))
                {
                    // Only named windows are stored, since the name is the ini key. Hidden windows
                    // are written with No rather than left out, so each named window appears with
                    // its visibility.
                    if (checkWindow.Name != null && checkWindow.Name != "" && checkWindow.Name != string.Empty)
                    {
                        if (checkWindow.Visibility == Visibility.Visible)
                            ini.AddSetting(ConstantMessages.OpenWindow, checkWindow.Name, ConstantMessages.Yes);
                        else
                            ini.AddSetting(ConstantMessages.OpenWindow, checkWindow.Name, ConstantMessages.No);
                        // The order entry checkbox settings are written only when a window named
                        // BasketOrderEntry is among the open windows.
                        if (checkWindow.Name == ConstantMessages.BasketOrderEntry)
                        {
                            SaveWorkSpace(ini);
                        }
                    }
                }
            }
            // The file is written once, after every window has been processed; the confirmation is
            // shown after SaveSettings returns.
            ini.SaveSettings(FileName.ToString());
            MessageBox.Show(ConstantMessages.WorkspaceSaved, ConstantMessages.Warning, MessageBoxButton.OK, MessageBoxImage.Asterisk);
        }

        /// <summary>
        /// SaveWorkSpace
        /// </summary>
        private void SaveWorkSpace(IniParser ini)
        {
            // Copies WorkspaceOE's per-segment checked states into the EquityCheckedWokspace
            // section, each written as the ToString of its stored value.
            ini.AddSetting(ConstantMessages.EquityCheckedWokspace, ConstantMessages.EqCheckedWokspace, WorkspaceOE.EqChkWokspace.ToString());
            ini.AddSetting(ConstantMessages.EquityCheckedWokspace, ConstantMessages.DerCheckedWokspace, WorkspaceOE.DerChkWokspace.ToString());
            ini.AddSetting(ConstantMessages.EquityCheckedWokspace, ConstantMessages.CurrCheckedWokspace, WorkspaceOE.CurrChkWokspace.ToString());
            ini.AddSetting(ConstantMessages.EquityCheckedWokspace, ConstantMessages.DerCheckedWokspace, WorkspaceOE.DerChkWokspace.ToString());
            ini.AddSetting(ConstantMessages.EquityCheckedWokspace, ConstantMessages.CommCheckedWokspace, WorkspaceOE.CommChkWokspace.ToString());
            ini.AddSetting(ConstantMessages.EquityCheckedWokspace, ConstantMessages.DebtCheckedWokspace, WorkspaceOE.DebtChkWokspace.ToString());
            ini.AddSetting(ConstantMessages.EquityCheckedWokspace, ConstantMessages.EgrCheckedWokspace, WorkspaceOE.EgrChkWokspace.ToString());
            // The short-client states go under their own section, following the same segment order
            // as the checked entries above.
            ini.AddSetting(ConstantMessages.ShortClientCheckedWokspace, ConstantMessages.EqShortClientWrkSpace, WorkspaceOE.EqShortClientWrkSpace.ToString());
            ini.AddSetting(ConstantMessages.ShortClientCheckedWokspace, ConstantMessages.DerShortClientWrkSpace, WorkspaceOE.DerShortClientWrkSpace.ToString());
            ini.AddSetting(ConstantMessages.ShortClientCheckedWokspace, ConstantMessages.CurrShortClientWrkSpace, WorkspaceOE.CurrShortClientWrkSpace.ToString());
            ini.AddSetting(ConstantMessages.ShortClientCheckedWokspace, ConstantMessages.DerShortClientWrkSpace, WorkspaceOE.DerShortClientWrkSpace.ToString());
            ini.AddSetting(ConstantMessages.ShortClientCheckedWokspace, ConstantMessages.CommShortClientWrkSpace, WorkspaceOE.CommShortClientWrkSpace.ToString());
            ini.AddSetting(ConstantMessages.ShortClientCheckedWokspace, ConstantMessages.DebtShortClientWrkSpace, WorkspaceOE.DebtShortClientWrkSpace.ToString());
            ini.AddSetting(ConstantMessages.ShortClientCheckedWokspace, ConstantMessages.EgrShortClientWrkSpace, WorkspaceOE.EgrShortClientWrkSpace.ToString());
        }

    }
}
