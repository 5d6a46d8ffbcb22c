/*
 * Opens or brings forward the main window's secondary windows: scrip info, reference rates, index
 * views, the bulletin board, the order book windows and the tabbed settings window. Nearly every
 * handler follows one pattern. It takes the first open instance of the window type from
 * Application.Current.Windows or constructs a new one, sets the main window as owner, shows it,
 * and often registers it through CommonFunctions.AddInWindowsDict. Most handlers do nothing unless
 * the session object reports a login, and the order windows also require the lowercased role to
 * equal the branch role constant. The settings entries all share one ProfileSettings window and
 * differ only in the tab index they select. OpenScripWindow instead routes a scrip code by segment
 * number to one of three info windows and their view models.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Interop;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.ZALVITROBulletin;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using Renci.SshNet;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
// The order entry view model, whose selected scrip the derivative and commodity info windows
// look up.
using MWScrips = CommonFrontEnd.ViewModel.Order.OrderEntryVM;
// The info windows' view models: ScripInfo2 shares ScripInfo's, ScripInfo3 has its own.
using ScripInfo2VM = CommonFrontEnd.ViewModel.ScripInfoVM;
using ScripInfo3VM = CommonFrontEnd.ViewModel.ScripInfoVM3;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using LogInVM = MarketWatch.Shared.SessionData;
    public sealed partial class MainWindowVM : BaseViewModel, System.ComponentModel.INotifyPropertyChanged
    {

        #region Functions

        /// <summary>
        /// Refreshes an info window that is already open and visible; it never creates one, and a
        /// scrip code of 0 does nothing. The segment number from the scrip master picks both the
        /// window and the setter: ScripInfo for segment 1, ScripInfo2 for 2 and 3, and ScripInfo3
        /// for 4 and 5. For segments 2 to 5 the view model is only updated while the order entry
        /// window is visible.
        /// </summary>
        public static void OpenScripWindow(int scripCode)
        {
            if (scripCode != 0)
            {
                // The segment is read from the combined scrip master entry for this code. Segments
                // 1 to 5 each have a branch below, and any other value falls through with no
                // effect.
                var _SegmentNo = MasterSharedMemory.objScripMasterDictAll[scripCode].segmentNo;
                // Each lookup yields the first open window of that type, or null when none is
                // open. The branches below guard these with null checks or ?. calls, so an absent
                // window is simply skipped.
                var scripWindow = Application.Current.Windows.OfType<ScripInfo>().FirstOrDefault();
                var scripWindow2 = Application.Current.Windows.OfType<ScripInfo2>().FirstOrDefault();
                var scripWindow3 = Application.Current.Windows.OfType<ScripInfo3>().FirstOrDefault();
                // Segments 2 to 5 use the order entry window's visibility to decide whether the
                // info view model is refreshed at all.
                var orderWindowCF = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
                var scripHelpWindow = Application.Current.Windows.OfType<ScripHelp>().FirstOrDefault();

                //EQ
                if (_SegmentNo == 1)
                {
                    // A closed or hidden ScripInfo window is left as it is; only a visible one is
                    // reshown and refreshed.
                    if (scripWindow != null)
                    {
                        if (scripWindow.IsVisible)
                        {
                            // Hides ScripInfo2 so that only one of the two info windows shows at a
                            // time. Segment 2 below does the reverse.
                            scripWindow2?.Hide();
                            scripWindow.Show();
                            // The window is registered in the shared windows dictionary after
                            // Show, in every branch that reaches this point.
                            CommonFunctions.AddInWindowsDict(scripWindow);

                            // _isEquity picks between two ScripInfoVM setters. Unlike the
                            // other segments, this one does not depend on the order window being
                            // visible.
                            if (_isEquity)
                            {
                                // The _isEquity flag alone picks the setter here. Unlike the other
                                // segments, the order entry window plays no part.
                                ScripInfoVM.GetInstance.SetScripInfo2val_EQ(scripCode);
                            }
                            else
                            {
                                ScripInfoVM.GetInstance.SetScripInfoval_EQ(scripCode);
                            }

                        }
                    }
                }
                else if (_SegmentNo == 2)
                {
                    // Segment 2 shows ScripInfo2 and hides ScripInfo, mirroring segment 1.
                    if (scripWindow2 != null)
                    {
                        if (scripWindow2.IsVisible)
                        {
                            scripWindow?.Hide();
                            scripWindow2.Show();
                            CommonFunctions.AddInWindowsDict(scripWindow2);

                            if (orderWindowCF != null)
                            {
                                if (orderWindowCF.IsVisible)
                                {

                                    // The setter is chosen from the order entry view model's
                                    // selected scrip, not from scripCode. If that scrip's
                                    // derivative master entry has StrategyID -1,
                                    // SetScripInfo2val_EQ(scripCode) runs; any other StrategyID,
                                    // such as 5, runs SetScripInfo2val(scripCode).
                                    // ScripCodeSelected is cast to long to match the dictionary
                                    // key.
                                    if (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[(long)MWScrips.GetInstance.ScripCodeSelected].StrategyID == -1)
                                    {
                                        ScripInfo2VM.GetInstance.SetScripInfo2val_EQ(scripCode);
                                    }
                                    else
                                    {
                                        ScripInfo2VM.GetInstance.SetScripInfo2val(scripCode);
                                    }


                                }
                            }
                        }
                    }
                }
                else if (_SegmentNo == 3)
                {
                    // Segment 3 follows segment 2 step for step but consults the currency master
                    // and uses the currency setters.
                    if (scripWindow2 != null)
                    {
                        if (scripWindow2.IsVisible)
                        {
                            scripWindow?.Hide();
                            scripWindow2.Show();
                            CommonFunctions.AddInWindowsDict(scripWindow2);
                            if (orderWindowCF != null)
                            {
                                if (orderWindowCF.IsVisible)
                                {

                                    // A StrategyID of -1 in the currency master entry for the
                                    // selected scrip selects SetScripInfo2val_CR_EQ; any other
                                    // value selects SetScripInfo2val_CR.
                                    if (MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[(long)MWScrips.GetInstance.ScripCodeSelected].StrategyID == -1)
                                    {
                                        ScripInfo2VM.GetInstance.SetScripInfo2val_CR_EQ(scripCode);
                                    }
                                    else
                                    {
                                        ScripInfo2VM.GetInstance.SetScripInfo2val_CR(scripCode);
                                    }

                                }
                            }
                        }
                    }
                }
                else if (_SegmentNo == 4)
                {
                    // Segment 4 shows ScripInfo3 and leaves ScripInfo and ScripInfo2 open and
                    // untouched.
                    if (scripWindow3 != null)
                    {
                        if (scripWindow3.IsVisible)
                        {
                            scripWindow3.Show();
                            CommonFunctions.AddInWindowsDict(scripWindow3);

                            if (orderWindowCF != null)
                            {
                                if (orderWindowCF.IsVisible)
                                {
                                    // Keys.Contains is tested before any setter runs. The plain
                                    // commodity master is checked first, then the commodity spread
                                    // master, and a selected scrip found in neither leaves the
                                    // view model unchanged.
                                    if (MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Keys.Contains((long)MWScrips.GetInstance.ScripCodeSelected))
                                    {
                                        ScripInfo3VM.GetInstance.SetScripInfo3val_CO(scripCode);
                                    }
                                    else if (MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO.Keys.Contains((long)MWScrips.GetInstance.ScripCodeSelected))
                                    {
                                        ScripInfo3VM.GetInstance.SetScripInfo3val_SP(scripCode);
                                    }

                                }
                            }
                        }
                    }
                }
                else if (_SegmentNo == 5)
                {
                    // Segment 5 also uses ScripInfo3 but, unlike segment 4, closes the other two
                    // info windows.
                    if (scripWindow3 != null)
                    {
                        if (scripWindow3.IsVisible)
                        {
                            scripWindow3.Show();
                            CommonFunctions.AddInWindowsDict(scripWindow3);

                            // These windows are closed rather than hidden, so they leave
                            // Application.Current.Windows. Later calls for segments 1 to 3 then
                            // find null and do nothing until those windows are opened by other
                            // code.
                            scripWindow?.Close();
                            scripWindow2?.Close();

                            if (orderWindowCF != null)
                            {
                                if (orderWindowCF.IsVisible)
                                {
                                    // No master lookup happens here; the equity setter of
                                    // ScripInfoVM3 runs whenever the order entry window is
                                    // visible.
                                    ScripInfo3VM.GetInstance.SetScripInfo3val_EQ(scripCode);
                                }
                            }
                        }
                    }
                }
            }
        }


        /// <summary>
        /// Opens the reference rate window for logged-in users only. Both branches set the main
        /// window as owner and register the window.
        /// </summary>
        public void OpenRBIReferanceRatedWindow(HotKey key)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var refrateWindow = Application.Current.Windows.OfType<RBIReferanceRate>().FirstOrDefault();

                // Reopening an existing window also forces a spot price refresh and restarts the
                // update timer. The new-window branch calls neither of these here.
                if (refrateWindow != null)
                {
                    refrateWindow.Owner = Application.Current.MainWindow;
                    refrateWindow.Focus();
                    refrateWindow.Show();
                    RBIReferanceRateVM.RefreshSpotPriceData(true);   // This is require for to show "used" text for first time on software start at pos 7,
                                                                     // because It req. ticker to get BF for calculate final value for pos 7
                    RBIReferanceRateVM.RBIRefUpdateTimer.Start();
                }
                else
                {
                    // A new window is positioned through GetWindowsLocation before it is first
                    // shown.
                    refrateWindow = new RBIReferanceRate();
                    refrateWindow.Activate();
                    refrateWindow.Owner = Application.Current.MainWindow;
                    refrateWindow.GetWindowsLocation();
                    refrateWindow.Focus();
                    refrateWindow.Show();
                }


                // Registration runs after either branch, so a newly created or a reused window is
                // always recorded once shown.
                CommonFunctions.AddInWindowsDict(refrateWindow);
            }
        }
        /// <summary>
        /// Same find-or-create pattern for the index details window, gated on login. A new window
        /// is positioned before Show.
        /// </summary>
        public void OpenIndexDetails(HotKey _hotKey)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var indexDetail = Application.Current.Windows.OfType<IndexDetails>().FirstOrDefault();
                if (indexDetail != null)
                {
                    indexDetail.Owner = Application.Current.MainWindow;
                    indexDetail.Show();
                    indexDetail.Focus();
                }
                else
                {
                    indexDetail = new IndexDetails();
                    indexDetail.GetWindowsLocation();
                    indexDetail.Owner = Application.Current.MainWindow;
                    indexDetail.Activate();
                    indexDetail.Show();
                }
                CommonFunctions.AddInWindowsDict(indexDetail);
            }
        }
        /// <summary>
        /// Same pattern for the all-indices window. Here a new window is positioned after Show, and
        /// neither branch registers it in the windows dictionary.
        /// </summary>
        public void OpenAllIndices(HotKey _hotKey)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var AllIndices = Application.Current.Windows.OfType<All_Indices>().FirstOrDefault();
                if (AllIndices != null)
                {
                    AllIndices.Owner = Application.Current.MainWindow;
                    AllIndices.Show();
                    AllIndices.Focus();
                }
                else
                {
                    AllIndices = new All_Indices();
                    AllIndices.Owner = Application.Current.MainWindow;
                    AllIndices.Activate();
                    AllIndices.Show();
                    AllIndices.GetWindowsLocation();
                }

            }
        }
        /// <summary>
        /// There is no login check, so the bulletin board can be opened before signing in. It is
        /// registered in the windows dictionary in both branches.
        /// </summary>
        public void OpenBulletin(HotKey _hotKey)
        {
            var ZALVITROBulletins = Application.Current.Windows.OfType<ZALVITROBulletinsBoard>().FirstOrDefault();
            if (ZALVITROBulletins != null)
            {
                ZALVITROBulletins.Owner = Application.Current.MainWindow;
                ZALVITROBulletins.Focus();
                ZALVITROBulletins.Show();
            }
            else
            {
                ZALVITROBulletins = new ZALVITROBulletinsBoard();
                ZALVITROBulletins.Activate();
                ZALVITROBulletins.Owner = Application.Current.MainWindow;
                ZALVITROBulletins.Show();
            }


            CommonFunctions.AddInWindowsDict(ZALVITROBulletins);
        }

        /// <summary>
        /// Opens a link through the operating system. It starts from the DriveLink constant and
        /// replaces it with a value from the INI file when that file exists and yields a non-empty
        /// string.
        /// </summary>
        public void OpenSpeedtestlink(HotKey _hotKey)
        {
            try
            {
                // ZALVITRO Drive Link
                string _DriveLink = BinaryMessageConstants.DriveLink();
                string link = string.Empty;
                // A capacity of 255 matches the size argument passed to GetPrivateProfileString
                // below, so the value read is bounded by that buffer.
                StringBuilder result = new StringBuilder(255);   //pass array of length 255 to store result

                // Creates the profile folder under the current directory on every call if it is
                // absent, before the INI file is looked for.
                if (!Directory.Exists(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, BinaryMessageConstants.Profile_Folder()).ToString())))
                {
                    Directory.CreateDirectory(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, BinaryMessageConstants.Profile_Folder())).ToString()); // Create Profile Directory
                }

                // If the INI file is absent, no read happens and the built-in DriveLink value is
                // used unchanged.
                if (File.Exists(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, BinaryMessageConstants.IniFile()))))
                {
                    // Reads the Speedlink key under the DriveLinkURL section of the INI file into
                    // result, passing the Nill constant as the default string.
                    TitleBarHelperClass.GetPrivateProfileString(BinaryMessageConstants.DriveLinkURL(), BinaryMessageConstants.Speedlink(), BinaryMessageConstants.Nill(), result, 255, Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, BinaryMessageConstants.IniFile())).ToString());
                    link = result.ToString();

                    // Only a non-empty value read from the file replaces the built-in link; an
                    // empty result keeps _DriveLink.
                    if (string.IsNullOrEmpty(link))
                    {
                    }
                    else
                        _DriveLink = link;

                }

                // The link is used as the file name of the process start request, so the system
                // opens it with its associated handler.
                ProcessStartInfo psi = new ProcessStartInfo(_DriveLink);
                Process.Start(psi);

            }
            catch (Exception ex)
            {
                // Any failure along the way is logged with code -1 and not rethrown, so the hotkey
                // handler never raises to its caller. That includes creating the folder, reading
                // the INI file and starting the process.
                ExceptionUtility.LogError(ex, -1, BinaryMessageConstants.Nill());
            }
        }
        #endregion

        #region Pending Order

        /// <summary>
        /// Behaviour depends on the lowercased role. The branch role opens or refocuses the classic
        /// pending order window, and the dealer role calls MenuOpenOrderDeleteClick only when
        /// WindId is 1. A null role matches neither, because ?. yields null before the comparison.
        /// </summary>
        public void PendingOrderWindowClick(int WindId)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                if (LogInVM.GETInstance.Role?.ToLower() == BinaryMessageConstants.LoggedIn_Branch())
                {
                    var Pendingorder = Application.Current.Windows.OfType<PendingOrderClassic>().FirstOrDefault();
                    if (Pendingorder != null)
                    {
                        // Copies the session's selected touch-line scrip into the pending order
                        // view model before the window is shown, so a reused window reflects the
                        // current selection.
                        PendingOrderClassicVM.GETInstance.SelectedTouchLineScripID = LogInVM.GETInstance.SelectedTouchLineScripID;
                        Pendingorder.GetWindowsLocation();
                        Pendingorder.Owner = Application.Current.MainWindow;
                        Pendingorder.Focus();
                        Pendingorder.Show();
                        // Focus handling only runs when the window is active after Show. A window
                        // that did not become active is just shown.
                        if (Pendingorder.IsActive)
                        {
                            PendingOrderClassicVM.GETInstance.ShowFocusFirstTime(1);
                            // Grid row focusing happens only when the grid already holds keyboard
                            // focus.
                            if (Pendingorder.pendingOrderGroup.IsFocused)
                            {
                                Pendingorder.pendingOrderGroup.Focus();
                                // UpdateLayout makes the grid lay out its rows before
                                // ContainerFromIndex is asked for a row container.
                                Pendingorder?.pendingOrderGroup?.UpdateLayout();
                                int nextItem = 0;
                                // With a row selected, focus moves on from that row's container,
                                // but only when PredictFocus finds a target above it. With nothing
                                // selected (index -1), row 0's container is made focusable and
                                // focused.
                                if (Pendingorder.pendingOrderGroup.SelectedIndex != -1)
                                {
                                    nextItem = Pendingorder.pendingOrderGroup.SelectedIndex;// keep assigning this itemindex
                                    // ContainerFromIndex returns null for rows that have no
                                    // generated container, and the null check then skips the focus
                                    // move.
                                    DataGridRow dataGridRow1 = Pendingorder.pendingOrderGroup.ItemContainerGenerator.ContainerFromIndex(nextItem) as DataGridRow;
                                    if (dataGridRow1 != null)
                                    {
                                        if (dataGridRow1.PredictFocus(FocusNavigationDirection.Up) != null)
                                            dataGridRow1.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
                                    }
                                }
                                else if (Pendingorder.pendingOrderGroup.SelectedIndex == -1)
                                {
                                    DataGridRow dataGridRow2 = (Pendingorder.pendingOrderGroup.ItemContainerGenerator.ContainerFromIndex(nextItem) as DataGridRow);
                                    if ((dataGridRow2 != null))
                                    {
                                        dataGridRow2.Focusable = true;
                                        dataGridRow2.Focus();
                                    }
                                }
                            }
                        }

                    }
                    else
                    {
                        // A new window gets no selection or focus handling here; it is only owned,
                        // positioned and shown.
                        Pendingorder = new PendingOrderClassic();
                        Pendingorder.Activate();

                        Pendingorder.Owner = Application.Current.MainWindow;
                        Pendingorder.Activate();
                        Pendingorder.GetWindowsLocation();
                        Pendingorder.Show();
                    }
                    // Only the branch-role path registers the window, whether it was reused or
                    // newly created.
                    CommonFunctions.AddInWindowsDict(Pendingorder);
                }
                else if (LogInVM.GETInstance.Role?.ToLower() == BinaryMessageConstants.LoggedIn_Dealer())
                {
                    if (WindId == 1)
                        GetInstance.MenuOpenOrderDeleteClick(null);
                }
            }
        }
        #endregion

        #region Return Order
        /// <summary>
        /// Returned orders open only for a logged-in user with the branch role. A reused window is
        /// repositioned as well as refocused.
        /// </summary>
        public void ReturnedOrderWindowClick(HotKey _hotKey)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                if (LogInVM.GETInstance.Role?.ToLower() == BinaryMessageConstants.LoggedIn_Branch())
                {
                    var ROO = Application.Current.Windows.OfType<ReturnedOrders>().FirstOrDefault();
                    if (ROO != null)
                    {
                        ROO.Owner = Application.Current.MainWindow;
                        ROO.Focus();
                        ROO.GetWindowsLocation();
                        ROO.Show();
                    }
                    else
                    {
                        ROO = new ReturnedOrders();
                        ROO.Activate();
                        ROO.Owner = Application.Current.MainWindow;
                        ROO.Activate();
                        ROO.GetWindowsLocation();
                        ROO.Show();
                    }
                    CommonFunctions.AddInWindowsDict(ROO);
                }
            }
        }

        #endregion

        #region Fully Executed Order
        /// <summary>
        /// Open Window Requesting For Fully Executed Order
        /// </summary>
        public void FullyExecutedOrderWindowClick(HotKey _hotKey)
        {
            // Fully executed orders follow the same branch-role-only pattern. A reused window is
            // shown without being repositioned.
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                if (LogInVM.GETInstance.Role?.ToLower() == BinaryMessageConstants.LoggedIn_Branch())
                {
                    var feo = Application.Current.Windows.OfType<FullyExecutedOrder>().FirstOrDefault();
                    if (feo != null)
                    {
                        feo.Owner = Application.Current.MainWindow;
                        feo.Focus();
                        feo.Show();
                    }
                    else
                    {
                        feo = new FullyExecutedOrder();
                        feo.Activate();
                        feo.Owner = Application.Current.MainWindow;
                        feo.Activate();
                        feo.GetWindowsLocation();
                        feo.Show();
                    }
                    CommonFunctions.AddInWindowsDict(feo);
                }
            }
        }
        #endregion

        #region Stop Loss Entry
        /// <summary>
        /// Method to open window of Stop loss Entry
        /// </summary>
        public void StopLossEntryWindowClick(HotKey e)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                if (LogInVM.GETInstance.Role?.ToLower() == BinaryMessageConstants.LoggedIn_Branch())
                {

                    // Stop-loss entry, branch role only. A reused window is repositioned and has
                    // its market protection fields synced before it is shown.
                    var stoplossentry = Application.Current.Windows.OfType<StopLossOrderEntry>().FirstOrDefault();
                    if (stoplossentry != null)
                    {
                        stoplossentry.GetWindowsLocation();
                        // Each market protection field is reset to
                        // UtilityOrderDetails.MktProtection whenever it differs or is empty. For
                        // example, a field holding 2 while the utility value is 3 becomes 3. A new
                        // window does not go through this step here.
                        if (StopLossOrderVM.GetInstance.txtMarketProtection != UtilityOrderDetails.GETInstance.MktProtection || string.IsNullOrEmpty(StopLossOrderVM.GetInstance.txtMarketProtection))
                        {
                            StopLossOrderVM.GetInstance.txtMarketProtection = UtilityOrderDetails.GETInstance.MktProtection;
                        }
                        if (StopLossOrderVM.GetInstance.txtMarketProtectionApply != UtilityOrderDetails.GETInstance.MktProtection || string.IsNullOrEmpty(StopLossOrderVM.GetInstance.txtMarketProtectionApply))
                        {
                            StopLossOrderVM.GetInstance.txtMarketProtectionApply = UtilityOrderDetails.GETInstance.MktProtection;
                        } stoplossentry.Owner = Application.Current.MainWindow;
                        stoplossentry.Focus();
                        stoplossentry.Show();
                    }
                    else
                    {
                        stoplossentry = new StopLossOrderEntry();
                        stoplossentry.Activate();
                        stoplossentry.Owner = Application.Current.MainWindow;
                        stoplossentry.Activate();
                        stoplossentry.GetWindowsLocation();
                        stoplossentry.Show();
                    }
                    CommonFunctions.AddInWindowsDict(stoplossentry);
                }
            }
        }

        /// <summary>
        /// Method To Open Window Returned Stop Loss Order
        /// </summary>
        public void RetStopLossOrderWindowClick(HotKey e)
        {
            // Opens the returned stop-loss window for the branch role. The title is rebuilt from
            // the current collection count on every open, for both a reused and a new window.
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                if (LogInVM.GETInstance.IsLoggedIN)
                {

                    if (LogInVM.GETInstance.Role.ToLower() == BinaryMessageConstants.LoggedIn_Branch())
                    {
                        var ROL = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault();
                        if (ROL != null)
                        {
                            // With entries, the title joins three parts: the ReturnedStopOrder
                            // text, the count, then the IncludingDiscReason text, so three entries
                            // put "3" between them. With zero entries the fixed
                            // ReturnedStopOrderfeef title is used instead.
                            if (ReturnedStopLossOrderVM.ReturnedStopLossOrderCollection.Count > 0)
                                ROL.Title = BinaryMessageConstants.ReturnedStopOrder() + ReturnedStopLossOrderVM.ReturnedStopLossOrderCollection.Count.ToString() + BinaryMessageConstants.IncludingDiscReason();
                            else
                                ROL.Title = BinaryMessageConstants.ReturnedStopOrderfeef();

                            ROL.Focus();
                            ROL.Owner = Application.Current.MainWindow;
                            ROL.GetWindowsLocation();
                            ROL.Show();
                        }
                        else
                        {
                            ROL = new ReturnedStopLossOrder();

                            if (ReturnedStopLossOrderVM.ReturnedStopLossOrderCollection.Count > 0)
                                ROL.Title = BinaryMessageConstants.ReturnedStopOrder() + ReturnedStopLossOrderVM.ReturnedStopLossOrderCollection.Count.ToString() + BinaryMessageConstants.IncludingDiscReason();
                            else
                                ROL.Title = BinaryMessageConstants.ReturnedStopOrderfeef();

                            ROL.Activate();
                            ROL.Owner = Application.Current.MainWindow;
                            ROL.Activate();
                            ROL.GetWindowsLocation();
                            ROL.Show();
                        }

                        // Registration runs after either branch, so the window is recorded with
                        // the title just set.
                        CommonFunctions.AddInWindowsDict(ROL);
                    }
                }
            }
        }
        #endregion

        #region Setting Click
        /// <summary>
        /// Open  whole settings windows
        /// </summary>
        /// <param name="key"></param>
        public void SettingChangeClick(HotKey key)
        {
            #region Login window settings
            // Before login, only the proxy settings window can be opened. After login, the shared
            // ProfileSettings window opens on tab 0, and nothing happens for a logged-in session
            // in the proxy section.
            if (!LogInVM.GETInstance.IsLoggedIN)
            {
                var proxywindow = Application.Current.Windows.OfType<ProxySettings>().FirstOrDefault();
                if (proxywindow != null)
                {
                    proxywindow.Owner = Application.Current.MainWindow;
                    proxywindow.Focus();
                    proxywindow.Show();
                }
                else
                {
                    proxywindow = new ProxySettings();
                    proxywindow.Owner = Application.Current.MainWindow;
                    proxywindow.Activate();
                    proxywindow.Show();
                }
            }
            #endregion

            #region main window settings
            // The two role branches below differ only in registration. The branch role adds the
            // window directly, while other roles first remove any entry under the window's Name.
            if (LogInVM.GETInstance.Role?.ToLower() == BinaryMessageConstants.LoggedIn_Branch())
            {
                if (LogInVM.GETInstance.IsLoggedIN)
                {
                    var profile = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                    if (profile != null)
                    {
                        profile.Owner = Application.Current.MainWindow;
                        profile.Focus();
                        // Switching a reused window to tab 0 means a settings window left on
                        // another tab comes back on this one.
                        profile.Settings_tab_control.SelectedIndex = 0;
                        profile.Show();
                    }
                    else
                    {
                        profile = new ProfileSettings();
                        // NoResize is set only when the window is created; a reused window keeps
                        // whatever ResizeMode it already has.
                        profile.ResizeMode = ResizeMode.NoResize;
                        profile.Owner = Application.Current.MainWindow;
                        profile.Settings_tab_control.SelectedIndex = 0;
                        profile.Show();
                    }
                    CommonFunctions.AddInWindowsDict(profile);
                }
            }
            else
            {
                if (LogInVM.GETInstance.IsLoggedIN)
                {
                    var profile = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                    if (profile != null)
                    {
                        profile.Owner = Application.Current.MainWindow;
                        profile.Focus();
                        profile.Settings_tab_control.SelectedIndex = 0;
                        profile.Show();
                    }
                    else
                    {
                        profile = new ProfileSettings();
                        profile.ResizeMode = ResizeMode.NoResize;
                        profile.Owner = Application.Current.MainWindow;
                        profile.Settings_tab_control.SelectedIndex = 0;
                        profile.Show();
                    }
                    // Drops any entry under the window's Name and then adds it again, so the
                    // registration is replaced rather than added alongside an earlier one.
                    CommonFunctions.RemoveFromWindowsDict(profile.Name);
                    CommonFunctions.AddInWindowsDict(profile);
                }
            }
            #endregion
        }



        /// <summary>
        /// function key setting settings
        /// </summary>
        /// <param name="key"></param>
        public void MenuFunctionKeysClick(HotKey key)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                // Every settings menu handler reuses the one ProfileSettings window and only
                // switches its tab. The indices are 0 for general, 1 colors, 4 order, 5 columns, 6
                // font, 7 email, 8 function keys and 9 watch elite. This handler selects tab 8 and
                // does not register the window.
                var functionKeysSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (functionKeysSettings != null)
                {
                    functionKeysSettings.Owner = Application.Current.MainWindow;
                    functionKeysSettings.Focus();
                    functionKeysSettings.Settings_tab_control.SelectedIndex = 8;
                    functionKeysSettings.Show();
                }
                else
                {
                    functionKeysSettings = new ProfileSettings();
                    functionKeysSettings.ResizeMode = ResizeMode.NoResize;
                    functionKeysSettings.Owner = Application.Current.MainWindow;
                    functionKeysSettings.Settings_tab_control.SelectedIndex = 8;
                    functionKeysSettings.Show();
                }
            }
        }


        /// <summary>
        /// order settings
        /// </summary>
        /// <param name="key"></param>
        public void MenuOrderClick(HotKey key)
        {
            // Selects tab 4 on the shared settings window; unlike most tab handlers, this one also
            // registers the window in the windows dictionary.
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var orderSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (orderSettings != null)
                {
                    orderSettings.Owner = Application.Current.MainWindow;
                    orderSettings.Focus();
                    orderSettings.Settings_tab_control.SelectedIndex = 4;
                    orderSettings.Show();
                }
                else
                {
                    orderSettings = new ProfileSettings();
                    orderSettings.ResizeMode = ResizeMode.NoResize;
                    orderSettings.Owner = Application.Current.MainWindow;
                    orderSettings.Settings_tab_control.SelectedIndex = 4;
                    orderSettings.Show();
                }
                CommonFunctions.AddInWindowsDict(orderSettings);
            }

        }


        /// <summary>
        /// Email settings
        /// </summary>
        /// <param name="key"></param>
        public void MenuEmailClick(HotKey key)
        {
            // Selects tab 7 on the shared settings window, for logged-in users, without
            // registering it.
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var mailSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (mailSettings != null)
                {
                    mailSettings.Owner = Application.Current.MainWindow;
                    mailSettings.Focus();
                    mailSettings.Settings_tab_control.SelectedIndex = 7;
                    mailSettings.Show();
                }
                else
                {
                    mailSettings = new ProfileSettings();
                    mailSettings.ResizeMode = ResizeMode.NoResize;
                    mailSettings.Owner = Application.Current.MainWindow;
                    mailSettings.Settings_tab_control.SelectedIndex = 7;
                    mailSettings.Show();
                }
            }

        }


        /// <summary>
        /// Watch Elite settings
        /// </summary>
        /// <param name="key"></param>

        private void  MenuWatchEliteClick(HotKey key)
        {
            // Selects tab 9 on the shared settings window. The method is private, so only code
            // inside MainWindowVM can call it.
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var watchEliteSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (watchEliteSettings != null)
                {
                    watchEliteSettings.Owner = Application.Current.MainWindow;
                    watchEliteSettings.Focus();
                    watchEliteSettings.Settings_tab_control.SelectedIndex = 9;
                    watchEliteSettings.Show();
                }
                else
                {
                    watchEliteSettings = new ProfileSettings();
                    watchEliteSettings.ResizeMode = ResizeMode.NoResize;
                    watchEliteSettings.Owner = Application.Current.MainWindow;
                    watchEliteSettings.Settings_tab_control.SelectedIndex = 9;
                    watchEliteSettings.Show();
                }
            }

        }


        /// <summary>
        /// columns settings click
        /// </summary>
        /// <param name="key"></param>
        public void MenuColumnClick(HotKey key)
        {
            // Selects tab 5 on the shared settings window, for logged-in users, without
            // registering it.
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var columnSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (columnSettings != null)
                {
                    columnSettings.Owner = Application.Current.MainWindow;
                    columnSettings.Focus();
                    columnSettings.Settings_tab_control.SelectedIndex = 5;
                    columnSettings.Show();
                }
                else
                {
                    columnSettings = new ProfileSettings();
                    columnSettings.ResizeMode = ResizeMode.NoResize;
                    columnSettings.Owner = Application.Current.MainWindow;
                    columnSettings.Settings_tab_control.SelectedIndex = 5;
                    columnSettings.Show();
                }
            }
        }


        /// <summary>
        /// Proxy settings
        /// </summary>
        /// <param name="key"></param>
        public void MenuProxysettingClick(HotKey key)
        {
            // Proxy settings need no login and are never registered, so they can be opened from
            // the login screen as well as after login.
            var proxywindow = Application.Current.Windows.OfType<ProxySettings>().FirstOrDefault();
            if (proxywindow != null)
            {
                proxywindow.Owner = Application.Current.MainWindow;
                proxywindow.Focus();
                proxywindow.Show();
            }
            else
            {
                proxywindow = new ProxySettings();
                proxywindow.Owner = Application.Current.MainWindow;
                proxywindow.Activate();
                proxywindow.Show();
            }
        }

        /// <summary>
        /// colors settings
        /// </summary>
        /// <param name="key"></param>
        public void MenuColorsClick(HotKey key)
        {
            // Selects tab 1 on the shared settings window, for logged-in users, without
            // registering it.
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var figureColorSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (figureColorSettings != null)
                {
                    figureColorSettings.Owner = Application.Current.MainWindow;
                    figureColorSettings.Focus();
                    figureColorSettings.Settings_tab_control.SelectedIndex = 1;
                    figureColorSettings.Show();
                }
                else
                {
                    figureColorSettings = new ProfileSettings();
                    figureColorSettings.ResizeMode = ResizeMode.NoResize;
                    figureColorSettings.Owner = Application.Current.MainWindow;
                    figureColorSettings.Settings_tab_control.SelectedIndex = 1;
                    figureColorSettings.Show();
                }
            }

        }

        /// <summary>
        /// Selects tab 6 on the shared settings window, for logged-in users, without registering
        /// it.
        /// </summary>
        void OpenFont(HotKey key)
        {
            if (LogInVM.GETInstance.IsLoggedIN)
            {
                var fontSettings = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
                if (fontSettings != null)
                {
                    fontSettings.Owner = Application.Current.MainWindow;
                    fontSettings.Focus();
                    fontSettings.Settings_tab_control.SelectedIndex = 6;
                    fontSettings.Show();
                }
                else
                {
                    fontSettings = new ProfileSettings();
                    fontSettings.ResizeMode = ResizeMode.NoResize;
                    fontSettings.Owner = Application.Current.MainWindow;
                    fontSettings.Settings_tab_control.SelectedIndex = 6;
                    fontSettings.Show();
                }
            }

        }
        #endregion
    }
}
