/*
 * Opens or brings back the main window's secondary windows in response to hot keys, key presses
 * and menu calls. These include profile settings, the market watch, order entry in its Normal,
 * Fast and Swift forms, the institution parent instruction form, password change, session
 * broadcast, VAR percentage and open interest. Most entry points first read the login flag on the
 * shared connection singleton and do nothing when logged out. Each window method looks for an
 * existing instance in Application.Current.Windows and restores and refocuses it, or else builds a
 * new one owned by the main window, places it with CommonFunctions.GetWindowsLocation and shows
 * it; many then register it through CommonFunctions.AddInWindowsDict. Which order window opens
 * depends on the UtilityOrderDetails CurrentOrderEntry string, and buy or sell is passed on as
 * "F1" or "F2".
 */
using CommonFrontEnd.View.Touchline;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Login;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Session;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Institution;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security;
using System.Windows;
using System.Windows.Input;
using static CommonFrontEnd.Common.Enumerations.Order;
using static System.Windows.Application;
// The order entry view model, read under the name of its normal window.
using NormalOrderEntryVM = CommonFrontEnd.ViewModel.Order.OrderEntryVM;
using FastOrderEntryWindowVM = CommonFrontEnd.ViewModel.FastOrderEntryViewModel;


namespace CommonFrontEnd.ViewModel
{
    using SocketConnection = CommonFrontEnd.SharedMemories.SIngletonClass;
    // The market watch window (the namespace MarketWatch has the same name).
    using MarketWatch = CommonFrontEnd.View.Touchline.MarketWatch;
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged

    {
        // To Invoke setting functionality from Key Binding
        private void KeyBindingMenuIPSettingsInvoke(HotKey a)
        {
            // Does nothing while logged out; this key-bound path opens the settings window on tab
            // index 1, whereas MenuIPSettingsClick opens it on tab index 3.
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                // Only the first open ProfileSettings window is looked at, so repeated key presses
                // reuse one window instead of stacking new ones.
                var win = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (win != null)
                {
                    win.Owner = Current.MainWindow;
                    win.Focus();
                    // The tab is chosen before Show on both paths, so the window appears already
                    // on the wanted page.
                    win.tabctrlSettings.SelectedIndex = 1;
                    win.Show();
                }
                else
                {
                    // A new settings window is made fixed-size before it is owned and shown; a
                    // reused one keeps whatever ResizeMode it already has.
                    win = new ProfileSettings();
                    win.ResizeMode = System.Windows.ResizeMode.NoResize;
                    win.Owner = Current.MainWindow;
                    win.tabctrlSettings.SelectedIndex = 1;
                    win.Show();
                }
            }
        }
        /// <summary>
        /// Unlike the key-bound variant above, this method has no login check, so it opens the
        /// settings window on tab index 3 whether or not a session is active.
        /// </summary>
        public void MenuIPSettingsClick(HotKey key)
        {
            var win = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (win != null)
            {
                win.Owner = Application.Current.MainWindow;
                win.Focus();
                win.tabctrlSettings.SelectedIndex = 3;
                win.Show();
            }
            else
            {
                win = new ProfileSettings();
                win.ResizeMode = System.Windows.ResizeMode.NoResize;
                win.Owner = Application.Current.MainWindow;
                win.tabctrlSettings.SelectedIndex = 3;
                win.Show();
            }
            // Placement runs after Show and on both paths, so a reused settings window is
            // repositioned as well as a new one.
            CommonFunctions.GetWindowsLocation(win);
        }
        /// <summary>
        /// When logged in, starts the process named by the Local_AriesDLL application resource,
        /// whatever value IsPeerConnected holds; when logged out nothing is started.
        /// </summary>
        public void OpenWebappsWindow(HotKey _hotKey)
        {
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                if (SocketConnection.GETInstance.IsPeerConnected == 1)
                    Process.Start(Application.Current.Resources["Local_AriesDLL"].ToString());
                else
                    Process.Start(Application.Current.Resources["Local_AriesDLL"].ToString());
            }
        }
        /// <summary>
        /// Writes the static menu visibility strings from application resources and leaves them
        /// untouched while logged out. VisibileToBow always takes Local_FalseVisibleBow when this
        /// runs.
        /// </summary>
        public static void MenuVisibility()
        {
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                VisibileToBow = Application.Current.Resources["Local_FalseVisibleBow"].ToString();

                // With IsEQXChecked true all eleven menu fields take Local_FalseVisiblemenu.
                // Otherwise the first seven take that same value and the order,
                // trade-and-position, auction and tools menus take Local_FalseVisibleBow.
                if (SocketConnection.GETInstance.IsEQXChecked == true)
                {
                    Getstartedmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    Marketmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    infomenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    preferencemenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    miscellousmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    corporateactvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    scriphelpvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    ordermenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    Tradenposemenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    auctionmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    toolsmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                }
                else
                {
                    Getstartedmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    Marketmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    infomenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    preferencemenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    miscellousmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    corporateactvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    scriphelpvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
                    // From here on the four fields differ from the EQX branch by reading
                    // Local_FalseVisibleBow instead of Local_FalseVisiblemenu.
                    ordermenuvisi = Application.Current.Resources["Local_FalseVisibleBow"].ToString();
                    Tradenposemenuvisi = Application.Current.Resources["Local_FalseVisibleBow"].ToString();
                    auctionmenuvisi = Application.Current.Resources["Local_FalseVisibleBow"].ToString();
                    toolsmenuvisi = Application.Current.Resources["Local_FalseVisibleBow"].ToString();
                }
            }
        }
        /// <summary>
        /// Sets three static visibility fields from resources without any login check:
        /// VisibileToBow and MenuVisibilityAfterTraderLogin get Local_FalseVisibleBow,
        /// adminmenuvisi gets Local_FalseVisiblemenu.
        /// </summary>
        private static void RTLGetVersionEvet()
        {
            VisibileToBow = Application.Current.Resources["Local_FalseVisibleBow"].ToString();
            adminmenuvisi = Application.Current.Resources["Local_FalseVisiblemenu"].ToString();
            MenuVisibilityAfterTraderLogin = Application.Current.Resources["Local_FalseVisibleBow"].ToString();
        }
        //To Invoke for touchline AND OrderWindows From KeyBinding.
        public static void MenuTouchlineClick(HotKey _hotKey)
        {
            // Only a missing market watch is created. An existing one is left as is.
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                // The market watch is a control hosted as the Content of a plain Window, so it is
                // found by scanning every open window's Content rather than by window type.
                var TouchlineWindow = Application.Current.Windows.OfType<Window>().Select(w => w.Content).OfType<MarketWatch>().FirstOrDefault();
                var CMB = Application.Current.Windows.OfType<ConversionMessageBox>().FirstOrDefault();
                var CsvWindow = Application.Current.Windows.OfType<ConvertToCSV>().FirstOrDefault();
                if (TouchlineWindow == null)
                {
                    // A new market watch is opened only while SocketConnection.IsSPRVisible is
                    // false; otherwise the key press does nothing.
                    if (!SocketConnection.IsSPRVisible)
                    {
                        // The touchline is a control (001 hosts it in its own form); here it opens in a window of its own.
                        TouchlineWindow = new MarketWatch();
                        // The host window is titled with the literal type name and owned by the
                        // main window, so under WPF it minimizes and closes with the main window
                        // and stays above it.
                        Window touchlineHost = new Window { Content = TouchlineWindow, Title = nameof(MarketWatch), Owner = Application.Current.MainWindow };
                        CommonFunctions.GetWindowsLocation(touchlineHost);
                        touchlineHost.Show();
                        // The touchline timer is started only after the host window is shown, and
                        // only on the path that created a new market watch.
                        TouchlineViewModel.GetInstance.InitTimer();
                    }
                }
            }
        }

        /// <summary>
        /// F3 reopens the buy window only when the order entry mode is Normal or Fast, passing
        /// lastSelectedWindow as the argument; in Swift mode, or for any other key, nothing
        /// happens.
        /// </summary>
        public void RegOrderEntryBuySellWindowF3(Key key)
        {
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                if (key == Key.F3)
                {
                    // Both sides are lower-cased, so "NORMAL" and "normal" match alike; a null
                    // CurrentOrderEntry yields null through ?. and matches neither name.
                    if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Normal.ToString().ToLower() || UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Fast.ToString().ToLower())
                    {
                        OrderEntryBuyWindow_Click(SocketConnection.GETInstance.lastSelectedWindow);
                    }
                }
            }
        }

        /// <summary>
        /// To invoke Buy & Sell Window Functionality for both OE & Swift Order Entry.
        /// </summary>
        public void RegOrderEntryBuySellWindow(Key key)
        {
            // An institution dealer on an institution terminal gets the parent instruction form,
            // and only while MemoryManager.ParentInstructionManualAddUpdateDeleteFlag is set.
            // Every other user gets the regular buy or sell order windows.
            if (SocketConnection.GETInstance.IsInstTerminal && SocketConnection.GETInstance.Role == Enumerations.Role.InstDealer.ToString())
            {
                if (SocketConnection.GETInstance.IsLoggedIN)
                {
                    if (MemoryManager.ParentInstructionManualAddUpdateDeleteFlag)
                    {
                        // F1 or the numeric-pad plus opens the form in buy mode, F2 or the
                        // numeric-pad minus in sell mode; any other key is ignored.
                        if (key == Key.F1 || key == Key.Add)
                            InstOrderEntryBuySellWindow_Click("F1");
                        else if (key == Key.F2 || key == Key.Subtract)
                            InstOrderEntryBuySellWindow_Click("F2");
                    }

                }
            }
            else
            {
                if (SocketConnection.GETInstance.IsLoggedIN)
                {
                    // Same key mapping as the institution branch, but buy and sell go to two
                    // separate methods, each given "F1" or "F2" as its argument.
                    if (key == Key.F1 || key == Key.Add)
                        OrderEntryBuyWindow_Click("F1");
                    else if (key == Key.F2 || key == Key.Subtract)
                        OrderEntrySellWindow_Click("F2");
                }
            }
        }
        /// <summary>
        /// To open Institution parent instruction form either in Buy/Sell Mode.
        /// </summary>
        /// <param name="e"></param>
        private void InstOrderEntryBuySellWindow_Click(string e)
        {
            // Repeats the login and dealer role checks, so this method can be called from
            // elsewhere without opening the form for other roles.
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                if (SocketConnection.GETInstance.Role == Enumerations.Role.InstDealer.ToString())
                {
                    // At most one parent instruction window is reused; when none is open a new one
                    // is placed and shown before the view model is reset below.
                    var win = Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
                    if (win != null)
                    {
                        win.Owner = Current.MainWindow;
                        win.Focus();
                        win.Show();
                    }
                    else
                    {
                        win = new InstitutionParentInstructionView();
                        win.Owner = Application.Current.MainWindow;
                        CommonFunctions.GetWindowsLocation(win);
                        win.Activate();
                        win.Show();
                    }

                    // A form left in update mode is cleared first, so values from the instruction
                    // being edited do not carry into a new entry.
                    if (InstitutionParentInstructionViewModel.GetInstance.IsUpdateParentInstruction)
                    {
                        InstitutionParentInstructionViewModel.GetInstance.Clear();
                    }

                    // After the optional clear, update mode and the fund manager and dealer enable
                    // flags are reset on every opening, whether the window was reused or new.
                    InstitutionParentInstructionViewModel.GetInstance.IsUpdateParentInstruction = false;
                    InstitutionParentInstructionViewModel.GetInstance.IsEnableFundManager = false;
                    InstitutionParentInstructionViewModel.GetInstance.IsEnableDealer = false;
                    // The rate is refreshed with a null argument before the side is chosen below.
                    InstitutionParentInstructionViewModel.GetInstance.UpdateRateonBuySellSelection(null);
                    // The argument is trimmed and upper-cased, so " f1 " also means buy; any
                    // string other than F1 or F2 leaves SelectedBuySellFlag as it was.
                    if (e.ToString().Trim().ToUpper() == "F1")
                    {
                        InstitutionParentInstructionViewModel.GetInstance.SelectedBuySellFlag = Common.Enumerations.Order.BuySellFlag.B;
                    }
                    else if (e.ToString().Trim().ToUpper() == "F2")
                    {
                        InstitutionParentInstructionViewModel.GetInstance.SelectedBuySellFlag = Common.Enumerations.Order.BuySellFlag.S;
                    }
                    // The scrip is taken from the globally selected code, always on ZALVITRO equity.
                    InstitutionParentInstructionViewModel.GetInstance.SelectedScripId = CommonFunctions.GetScripId(UtilityOrderDetails.GETInstance.GlobalScripSelectedCode, Exchange.ZALVITRO, Segment.Equity);
                    // The window is removed from the windows dictionary by name and then added
                    // again, on both the reused and the new path.
                    Common.CommonFunctions.RemoveFromWindowsDict(win?.Name);
                    Common.CommonFunctions.AddInWindowsDict(win);
                    // Focus moves to the quantity box last, after the scrip and side have already
                    // been set.
                    win?.TXTqty.Focus();
                }
            }
        }
        /// <summary>
        /// Admin users never get an order window here. The window type follows CurrentOrderEntry; a
        /// value matching none of Normal, Fast or Swift opens nothing.
        /// </summary>
        public void OrderEntryBuyWindow_Click(object e)
        {
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                if (SocketConnection.GETInstance.Role != Enumerations.Role.Admin.ToString())
                {

                    if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Normal.ToString().ToLower())
                    {

                        var win = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
                        if (win != null)
                        {
                            if (win.WindowState == WindowState.Minimized) win.WindowState = WindowState.Normal;   //Bring window to normal, if minimized
                            // BuySellWindow(e) runs only when WindowColour differs from the
                            // Local_NormalBuyColor resource string, so a window already showing
                            // that colour is not switched again. The entry type and split-order
                            // flag are reset on each opening.
                            if (((NormalOrderEntryVM)win.DataContext).WindowColour != Application.Current.Resources["Local_NormalBuyColor"].ToString())
                                ((NormalOrderEntryVM)win.DataContext).BuySellWindow(e);
                            ((NormalOrderEntryVM)win.DataContext).NormalOrderEntryType = string.Empty;
                            ((NormalOrderEntryVM)win.DataContext).chkSplitOrder = false;
                            // The reused window is re-owned, focused and shown, and only this path
                            // then resets the basic order type with SetBasicOrderType(null).
                            win.Owner = Current.MainWindow;
                            win.Focus();
                            win.Show();
                            ((NormalOrderEntryVM)win?.DataContext)?.SetBasicOrderType(null);
                        }
                        else
                        {
                            // A new window gets the same colour check and resets as a reused one
                            // before it is activated, placed and shown; it does not get the
                            // SetBasicOrderType call.
                            win = new NormalOrderEntry();
                            win.Owner = Application.Current.MainWindow;
                            if (((NormalOrderEntryVM)win.DataContext).WindowColour != Application.Current.Resources["Local_NormalBuyColor"].ToString())
                                ((NormalOrderEntryVM)win.DataContext).BuySellWindow(e);
                            ((NormalOrderEntryVM)win.DataContext).NormalOrderEntryType = string.Empty;
                            ((NormalOrderEntryVM)win.DataContext).chkSplitOrder = false;
                            win.Activate();
                            CommonFunctions.GetWindowsLocation(win);
                            win.Show();
                        }
                        // Normal and Fast windows are registered in the windows dictionary after
                        // either path; the Swift branch below does not register its window.
                        CommonFunctions.AddInWindowsDict(win);
                    }
                    else if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Fast.ToString().ToLower())
                    {
                        var win = Application.Current.Windows.OfType<FastOrderEntryWindow>().FirstOrDefault();
                        if (win != null)
                        {
                            // A minimized Fast window is restored first, and the buy colour check
                            // uses the Local_FastBuyColor resource against FastWindowColour.
                            if (win.WindowState == WindowState.Minimized) win.WindowState = WindowState.Normal;
                            if (((FastOrderEntryWindowVM)win.DataContext).FastWindowColour != Application.Current.Resources["Local_FastBuyColor"].ToString())
                                ((FastOrderEntryWindowVM)win.DataContext).BuySellWindow(e);
                            win.Owner = Current.MainWindow;
                            // Unlike a reused Normal window, a reused Fast window is repositioned
                            // before it is shown.
                            CommonFunctions.GetWindowsLocation(win);
                            win.Focus();
                            // After Show, focus on the quantity field is requested through the
                            // view model singleton rather than through this window's own
                            // DataContext.
                            win.Show();
                            /* set Focus on fast qty window */
                            FastOrderEntryWindowVM.GetInstance.SetFocusInQty();
                        }
                        else
                        {
                            win = new FastOrderEntryWindow();
                            win.Owner = Current.MainWindow;
                            // A new Fast window is recorded as lastSelectedFastOrderEntryWindow
                            // before its side is set and before it is shown.
                            FastOrderEntryWindowVM.lastSelectedFastOrderEntryWindow = win;
                            if (((FastOrderEntryWindowVM)win.DataContext).FastWindowColour != Application.Current.Resources["Local_FastBuyColor"].ToString())
                                ((FastOrderEntryWindowVM)win.DataContext).BuySellWindow(e);
                            win.Activate();
                            CommonFunctions.GetWindowsLocation(win);
                            win.Show();
                        }
                        CommonFunctions.AddInWindowsDict(win);
                    }
                    else if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Swift.ToString().ToLower())
                    {
                        // Swift windows call BuySellWindow(e) with no colour check, and a reused
                        // one also refreshes its scrip code and ID.
                        var win = Application.Current.Windows.OfType<SwiftOrderEntry>().FirstOrDefault();
                        if (win != null)
                        {
                            if (win.WindowState == WindowState.Minimized)
                                win.WindowState = WindowState.Normal;

                            ((OrderEntryVM)win.DataContext).BuySellWindow(e);
                            ((OrderEntryVM)win.DataContext).SetScripCodeandID();
                            win.Owner = Current.MainWindow;
                            win.Focus();
                            win.Show();

                        }
                        else
                        {
                            // A new Swift window only has its side set; SetScripCodeandID is not
                            // called on this path.
                            win = new SwiftOrderEntry();
                            win.Owner = Current.MainWindow;
                            ((OrderEntryVM)win.DataContext).BuySellWindow(e);
                            win.Activate();
                            CommonFunctions.GetWindowsLocation(win);
                            win.Show();
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Method For Setting Order Profiling Parameter On Order Entry Window For Equity.
        /// </summary>
        public void SetOrderEntryParameterOnWrkspace()
        {
            // When no Normal order window is open nothing happens. Otherwise the segment is set to
            // EGR and then to Equity, so it ends on Equity.
            var win = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            if (win != null)
            {
                ((NormalOrderEntryVM)win.DataContext).ScripSelectedSegment = ScripSegment.EGR.ToString();
                ((NormalOrderEntryVM)win.DataContext).ScripSelectedSegment = ScripSegment.Equity.ToString();
            }

        }
        /// <summary>
        /// Method For Setting Order Profiling Parameter On Order Entry Window.
        /// </summary>
        public void SetOrdersettingforWKSpace()
        {
            // Three conditions must all hold: a workspace short client is stored, the workspace
            // check flag is set, and the Normal order entry singleton is on the Equity segment.
            if (!string.IsNullOrEmpty(WorkspaceOE.EqShortClientWrkSpace))
            {
                if (Global.WorkspaceOE.EqChkWokspace)
                {
                    if (NormalOrderEntryVM.GetInstance.ScripSelectedSegment == ScripSegment.Equity.ToString())
                    {
                        // Takes the first profiled client whose CompleteClientId equals the stored
                        // workspace short client by exact, case-sensitive string equality; if none
                        // matches, nothing changes.
                        ClientProfilingModel matchedModel = ClientProfilingVM.GetInstance.ObjClientCollection.FirstOrDefault(pred => pred.CompleteClientId == WorkspaceOE.EqShortClientWrkSpace);

                        if (matchedModel != null)
                        {
                            NormalOrderEntryVM.GetInstance.ShortClientSelectedText = WorkspaceOE.EqShortClientWrkSpace;
                            // The client fields are joined with the '|' character, for example ID
                            // C1, first name A, last name B, mobile 9, email x gives "C1|A|B|9|x".
                            // A null field adds nothing, so a missing last name gives "C1|A||9|x".
                            var clients = matchedModel.CompleteClientId + '|' + matchedModel.FirstName + '|' + matchedModel.LastName + '|' + matchedModel.MobileNumber + '|' + matchedModel.EmailID;
                            // The check flag is stored as a string, so it holds "True" rather than
                            // a boolean.
                            NormalOrderEntryVM.GetInstance.ShortClientIDEquityCheck = true.ToString();
                            // The joined client details are written into the ErrorMsg property of
                            // the Normal order entry view model.
                            NormalOrderEntryVM.GetInstance.ErrorMsg = clients;

                        }
                    }
                }
            }
        }

        /// <summary>
        /// Mirror of the buy method: same role and mode checks, but compared against the sell
        /// colour resources, and static so it can be called without an instance.
        /// </summary>
        public static void OrderEntrySellWindow_Click(object e)
        {
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                if (SocketConnection.GETInstance.Role != Enumerations.Role.Admin.ToString())
                {

                    if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Normal.ToString().ToLower())
                    {
                        var win = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
                        if (win != null)
                        {
                            if (win.WindowState == WindowState.Minimized) win.WindowState = WindowState.Normal;   //Bring window to normal, if minimized
                            // BuySellWindow(e) runs only when WindowColour differs from
                            // Local_NormalSellColor; entry type and split-order flag are reset as
                            // on the buy side.
                            if (((NormalOrderEntryVM)win.DataContext).WindowColour != Application.Current.Resources["Local_NormalSellColor"].ToString())
                                ((NormalOrderEntryVM)win.DataContext).BuySellWindow(e);
                            ((NormalOrderEntryVM)win.DataContext).NormalOrderEntryType = string.Empty;
                            ((NormalOrderEntryVM)win.DataContext).chkSplitOrder = false;
                            // The reused window is re-owned, focused and shown, then
                            // SetBasicOrderType(null) runs only on this reused path.
                            win.Owner = Current.MainWindow;
                            win.Focus();
                            win.Show();
                            ((NormalOrderEntryVM)win?.DataContext)?.SetBasicOrderType(null);

                        }
                        else
                        {
                            // A new Normal sell window is built with the same colour check and
                            // resets before it is activated, placed and shown.
                            win = new NormalOrderEntry();
                            win.Owner = Application.Current.MainWindow;
                            if (((NormalOrderEntryVM)win.DataContext).WindowColour != Application.Current.Resources["Local_NormalSellColor"].ToString())
                                ((NormalOrderEntryVM)win.DataContext).BuySellWindow(e);
                            ((NormalOrderEntryVM)win.DataContext).NormalOrderEntryType = string.Empty;
                            ((NormalOrderEntryVM)win.DataContext).chkSplitOrder = false;
                            win.Activate();
                            CommonFunctions.GetWindowsLocation(win);
                            win.Show();
                        }

                        // Registration covers both paths of the Normal sell branch.
                        CommonFunctions.AddInWindowsDict(win);
                    }
                    else if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Fast.ToString().ToLower())
                    {
                        var win = Application.Current.Windows.OfType<FastOrderEntryWindow>().FirstOrDefault();
                        if (win != null)
                        {
                            if (win.WindowState == WindowState.Minimized) win.WindowState = WindowState.Normal;
                            // A minimized Fast window is restored and switched only when its
                            // colour differs from the Local_FastSellColor resource.
                            if (((FastOrderEntryWindowVM)win.DataContext).FastWindowColour != Application.Current.Resources["Local_FastSellColor"].ToString())
                                ((FastOrderEntryWindowVM)win.DataContext).BuySellWindow(e);
                            win.Owner = Current.MainWindow;
                            // The reused Fast window is repositioned before it is focused and
                            // shown, and focus is then sent to the quantity field through the view
                            // model singleton.
                            CommonFunctions.GetWindowsLocation(win);
                            win.Focus();
                            win.Show();

                            /* set Focus on fast qty window */
                            FastOrderEntryWindowVM.GetInstance.SetFocusInQty();
                        }
                        else
                        {
                            // A new Fast sell window is recorded as
                            // lastSelectedFastOrderEntryWindow before its side is set; here the
                            // owner is assigned only after BuySellWindow runs.
                            win = new FastOrderEntryWindow();
                            FastOrderEntryWindowVM.lastSelectedFastOrderEntryWindow = win;
                            if (((FastOrderEntryWindowVM)win.DataContext).FastWindowColour != Application.Current.Resources["Local_FastSellColor"].ToString())
                                ((FastOrderEntryWindowVM)win.DataContext).BuySellWindow(e);
                            win.Owner = Current.MainWindow;
                            win.Activate();
                            CommonFunctions.GetWindowsLocation(win);
                            win.Show();
                        }

                        // Registration covers both paths of the Fast sell branch.
                        CommonFunctions.AddInWindowsDict(win);
                    }
                    else if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == OrderEntryWindow.Swift.ToString().ToLower())
                    {
                        // As on the buy side, Swift windows are switched without a colour check,
                        // and only a reused one refreshes its scrip code and ID.
                        var win = Application.Current.Windows.OfType<SwiftOrderEntry>().FirstOrDefault();
                        if (win != null)
                        {
                            if (win.WindowState == WindowState.Minimized) win.WindowState = WindowState.Normal;   //Bring window to normal, if minimized
                            ((OrderEntryVM)win.DataContext).BuySellWindow(e);
                            ((OrderEntryVM)win.DataContext).SetScripCodeandID();
                            win.Owner = Current.MainWindow;
                            win.Focus();
                            win.Show();
                        }
                        else
                        {
                            // A new Swift sell window is owned, switched, activated, placed and
                            // shown, and is not added to the windows dictionary.
                            win = new SwiftOrderEntry();
                            win.Owner = Current.MainWindow;
                            ((OrderEntryVM)win.DataContext).BuySellWindow(e);
                            win.Activate();
                            CommonFunctions.GetWindowsLocation(win);
                            win.Show();
                        }
                    }
                }
            }
        }
        /// <summary>
        /// This method will open the input password window
        /// </summary>
        public static void OpenPasswordWindow()
        {
            // Opens the change password window only while logged in, on both paths moving focus to
            // the old password box before Show.
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                var window = Application.Current.Windows.OfType<ChangePassword>().FirstOrDefault();
                if (window != null)
                {
                    window.Owner = Application.Current.MainWindow;
                    // PasswordWindowClosing is subscribed on every call, so reopening an existing
                    // window adds one more subscription to its Closing event.
                    window.Closing += PasswordWindowClosing;
                    window.Focus();
                    window.txtboxOldPassword.Focus();
                    window.Show();
                }
                else
                {
                    window = new ChangePassword();
                    window.Owner = Application.Current.MainWindow;
                    window.Closing += PasswordWindowClosing;
                    window.Activate();
                    window.txtboxOldPassword.Focus();
                    window.Show();
                }
                // The password window is registered after either path.
                CommonFunctions.AddInWindowsDict(window);
            }

        }
        /// <summary>
        /// This method is to set Session Window
        /// </summary>
        public void OpenSessionBroadcastWindow(HotKey _HotKey)
        {
            // Sets the global session-window flag before the lookup, so it is true even when an
            // existing window is only brought forward.
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                Common.Globals.SessionWindowOpen = true;
                var SessionWindow = Application.Current.Windows.OfType<SessionBroadcast>().FirstOrDefault();
                if (SessionWindow != null)
                {
                    if (SessionWindow.WindowState == WindowState.Minimized) SessionWindow.WindowState = WindowState.Normal;
                    SessionWindow.Owner = Application.Current.MainWindow;
                    SessionWindow.Focus();
                    SessionWindow.Show();
                }
                else
                {
                    // A new session window is placed before its owner is set and before it is
                    // shown.
                    SessionWindow = new SessionBroadcast();
                    CommonFunctions.GetWindowsLocation(SessionWindow);
                    SessionWindow.Owner = Application.Current.MainWindow;
                    SessionWindow.Activate();
                    SessionWindow.Show();
                }
                // SessionEvent runs after either path, once the window is showing; the session
                // window is not added to the windows dictionary.
                SessionEvent();
            }
        }
        /// <summary>
        /// Same pattern as the session window: the global VAR flag is set first, then an existing
        /// window is restored or a new one is made, placed and shown.
        /// </summary>
        public void OpenVARPercetageWindow(HotKey _HotKey)
        {
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                Common.Globals.VarWindowOpen = true;
                var VarPercentageWindow = Application.Current.Windows.OfType<VarPercentageBroadcast>().FirstOrDefault();
                if (VarPercentageWindow != null)
                {
                    if (VarPercentageWindow.WindowState == WindowState.Minimized) VarPercentageWindow.WindowState = WindowState.Normal;
                    VarPercentageWindow.Owner = Application.Current.MainWindow;
                    VarPercentageWindow.Focus();
                    VarPercentageWindow.Show();
                }
                else
                {
                    VarPercentageWindow = new VarPercentageBroadcast();
                    VarPercentageWindow.Owner = Application.Current.MainWindow;
                    VarPercentageWindow.Activate();
                    CommonFunctions.GetWindowsLocation(VarPercentageWindow);
                    VarPercentageWindow.Show();
                }
                // EqtListener_VarTick is called after the window is shown on either path, and only
                // then is the window registered.
                VarPercentageBroadcastVM.EqtListener_VarTick();
                CommonFunctions.AddInWindowsDict(VarPercentageWindow);
            }
        }
        /// <summary>
        /// This method is to set Open Interest Window
        /// </summary>
        public void OpenInterestClick(HotKey _HotKey)
        {
            // Sets the global open-interest flag and reuses or builds the OpenInterest window,
            // registering it afterwards on both paths.
            if (SocketConnection.GETInstance.IsLoggedIN)
            {
                Common.Globals.IsOiWindowOPen = true;
                var win = Application.Current.Windows.OfType<OpenInterest>().FirstOrDefault();
                if (win != null)
                {
                    // A reused window is restored from minimized, re-owned, activated and shown,
                    // and focused last so it ends with keyboard focus.
                    if (win.WindowState == WindowState.Minimized) win.WindowState = WindowState.Normal;
                    win.Owner = Current.MainWindow;
                    win.Activate();
                    win.Show();
                    win.Focus();
                }
                else
                {
                    // A new window is placed before it is owned and shown; here Focus is called
                    // before Show rather than after.
                    win = new OpenInterest();
                    CommonFunctions.GetWindowsLocation(win);
                    win.Owner = Application.Current.MainWindow;
                    win.Activate();
                    win.Focus();
                    win.Show();
                }
                CommonFunctions.AddInWindowsDict(win);
            }
        }
    }
}
