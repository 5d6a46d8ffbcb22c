/*
 * Opens or brings forward the terminal's tool windows from menu commands and hot keys, each gated
 * on the login session's state and role. Most handlers look up the first open window of the wanted
 * type in Application.Current.Windows, create one if none is found, make the main window its
 * owner, show and focus it, and then register it with AddInWindowsDict. Some handlers do more. The
 * trader entitlement handler loads trader and client master data once, guarded by the shared
 * isTEClicked flag. The market picture handler may send a best-five request for the selected scrip
 * instead of showing a window. The scrip info handlers pass a scrip code, taken from the visible
 * order entry or market watch, to OpenScripWindow.
 */
#region Using Directives

using CommonFrontEnd.View.Touchline;
using CommonFrontEnd.ViewModel.Admin;
using System;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Admin;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.Global;
using System.Collections.Concurrent;
using System.Timers;
using System.Runtime.CompilerServices;
using Microsoft.Win32;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.SharedMemories;
using System.IO;
using System.Windows.Interop;
using CommonFrontEnd.ViewModel.Touchline;
using System.Threading;
using System.Runtime.InteropServices;
using CommonFrontEnd.ViewModel.Institution;
using System.ComponentModel;
using System.Reflection;
// The order entry view model, read under the name of its normal window.
using NormalOrderVM = CommonFrontEnd.ViewModel.Order.OrderEntryVM;
// The admin OTP window, opened to unblock a trader by OTP.
using OTPUnblock = CommonFrontEnd.View.Mobile.AdminOTP;
// The fast order entry's view model, which holds the fast order entry's shared state.
using FOESharedMemory = CommonFrontEnd.ViewModel.FastOrderEntryViewModel;

#endregion Using Directives

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using GlobalUserProperties = MarketWatch.Shared.SessionData;
    /// <summary>
    /// ViewModel of the main window
    /// </summary>
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        #region REGION MENUS COMMANDS IMPLEMENTATION

        /// <summary>
        /// For an admin, shows the trader entitlement menu and hides the other entitlement windows.
        /// The first call loads trader and client master data and picks its source from the
        /// download and version check; later calls reuse the loaded data. For a trader, the same
        /// command opens profile settings instead.
        /// </summary>
        public void OpenTrdEntitlementWindow(HotKey _hotKey)
        {

            // Nothing happens unless the session is logged in; the two role checks below compare
            // against the enum names as strings.
            if (GlobalUserProperties.GETInstance.IsLoggedIN == true)
            {
                if (GlobalUserProperties.GETInstance.Role == Enumerations.Role.Admin.ToString())
                {
                    // These five lookups each return null when that window type is not open, so
                    // the later hides use the null-conditional operator.
                    TraderEntitlementMenu _TraderEntitlementMenuWindow = Application.Current.Windows.OfType<TraderEntitlementMenu>().FirstOrDefault();

                    TraderEntitlement _TrdEntitlementWindow = Application.Current.Windows.OfType<TraderEntitlement>().FirstOrDefault();

                    ClientMaster _ClientMasterwindow = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();

                    Scrip_Block_Unblock _Scrip_Block_Unblock = Application.Current.Windows.OfType<Scrip_Block_Unblock>().FirstOrDefault();

                    Upload_Generate _Upload_Generate = Application.Current.Windows.OfType<Upload_Generate>().FirstOrDefault();

                    // isTEClicked is the shared flag that splits a later call (reuse loaded data)
                    // from the first call (download and load masters).
                    if (isTEClicked)
                    {

                        if (_TraderEntitlementMenuWindow == null)
                        {

                            _TraderEntitlementMenuWindow = new TraderEntitlementMenu();
                        }

                        // Only the menu's window in the reopen path is positioned and brought
                        // forward; the counts set next are read from the three entitlement
                        // dictionaries already loaded by the first call.
                        _TraderEntitlementMenuWindow.GetWindowsLocationForTradeTicker();
                        _TraderEntitlementMenuWindow.Activate();
                        _TraderEntitlementMenuWindow.Owner = Application.Current.MainWindow;
                        _TraderEntitlementMenuWindow.Show();
                        _TraderEntitlementMenuWindow.Focus();
                        _TraderEntitlementMenuWindow.IsEnabled = true;
                        ((TraderEntitlementMenuVM)_TraderEntitlementMenuWindow.DataContext).TraderCount = MasterSharedMemory.objTraderEntitlementDictBase.Count;
                        ((TraderEntitlementMenuVM)_TraderEntitlementMenuWindow.DataContext).ClientCount = MasterSharedMemory.objClientEntitlementDictBase.Count;
                        ((TraderEntitlementMenuVM)_TraderEntitlementMenuWindow.DataContext).ScripCount = MasterSharedMemory.objScripEntitlementDictBase.Count;

                        // Hiding the detail windows leaves the menu as the only visible
                        // entitlement window; hidden windows stay open and can be found again by
                        // the lookups above.
                        _TrdEntitlementWindow?.Hide();

                        _ClientMasterwindow?.Hide();

                        _Scrip_Block_Unblock?.Hide();

                        _Upload_Generate?.Hide();

                        // Registers the menu window in the shared windows dictionary after it is
                        // shown.
                        _TraderEntitlementMenuWindow.AddInWindowsDict();

                    }
                    else
                    {

                        // The flag is set before the download runs, so every later call takes the
                        // reuse branch, whatever the outcome of this one.
                        isTEClicked = true;
                        // Downloads the trader and client master with argument 0; the returned
                        // bool decides whether the version check runs at all.
                        bool isTranderClientDownloadSucess = MasterSharedMemory.DownloadTraderClientMaster(0);
                        // Starts as DISCONNECTED and keeps that value when the download fails,
                        // which routes control to the last branch below.
                        short iDownloadCheck = (short)Enumerations.TCMDownloadCheck.DISCONNECTED;
                        if (isTranderClientDownloadSucess)
                        {
                            // Replaces the default with the server's version verdict, for example
                            // UPGRADE_TCM_VERSION or NO_UPGRADE_TCM_VERSION.
                            iDownloadCheck = MasterSharedMemory.CheckVersion();
                        }


                        // On an upgrade, the file at the ZALVITRO client master path decides the
                        // source: try the server copy first and fall back to the config copy only
                        // if that read fails.
                        if (iDownloadCheck == (short)Enumerations.TCMDownloadCheck.UPGRADE_TCM_VERSION)
                        {
                            // The path is built by plain string concatenation of the current
                            // directory and the constant, so the constant must carry its own
                            // leading separator.
                            if (File.Exists(Directory.GetCurrentDirectory() + ConstantParameters.ZALVITROClienMasterDBPath))
                            {
                                // UpdateVersion(0) runs only after a successful config read, never
                                // after a successful server read.
                                if (!MasterSharedMemory.ReadTraderEntitlementAndClientMasterFile((int)Enumerations.TCMContentDwonloadStatus.FROM_SERVER))
                                {
                                    if (MasterSharedMemory.ReadTraderEntitlementAndClientMasterFile((int)Enumerations.TCMContentDwonloadStatus.FROM_CONFIG))
                                        MasterSharedMemory.UpdateVersion(0);

                                }
                            }
                            else
                            {
                                // With no client master file, the config copy is the only source
                                // tried, and the version is updated if it loads.
                                if (MasterSharedMemory.ReadTraderEntitlementAndClientMasterFile((int)Enumerations.TCMContentDwonloadStatus.FROM_CONFIG))
                                    MasterSharedMemory.UpdateVersion(0);
                            }
                        }
                        else if (iDownloadCheck == (short)Enumerations.TCMDownloadCheck.NO_UPGRADE_TCM_VERSION)
                        {
                            // With no upgrade, data is read from the server copy only when the
                            // backup file exists; the version is left unchanged either way.
                            if (File.Exists(Directory.GetCurrentDirectory() + ConstantParameters.ZALVITROClienMasterDBBackupPath))
                            {
                                MasterSharedMemory.ReadTraderEntitlementAndClientMasterFile((int)Enumerations.TCMContentDwonloadStatus.FROM_SERVER);
                            }
                        }
                        else
                        {
                            // Any other verdict lands here. If the download succeeded, the config
                            // copy is read, as in the upgrade path. If it failed, the verdict is
                            // still DISCONNECTED.
                            if (isTranderClientDownloadSucess)
                            {
                                if (MasterSharedMemory.ReadTraderEntitlementAndClientMasterFile((int)Enumerations.TCMContentDwonloadStatus.FROM_CONFIG))
                                    MasterSharedMemory.UpdateVersion(0);
                            }
                            else
                            {
                                // Without any master data the user is told about the download
                                // failure; on OK the application is asked to close and the menu is
                                // never built.
                                var result = MessageBox.Show(StaticMessages.TradeMenusToDLUploadSettings, StaticMessages.Information, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                if (result == MessageBoxResult.OK)
                                {
                                    GenerateCloseRequest();
                                    return;
                                }
                            }
                        }

                        // This path always builds a fresh menu window, positions it, owns it to
                        // the main window and shows it, whatever the earlier lookup found.
                        _TraderEntitlementMenuWindow = new TraderEntitlementMenu();
                        _TraderEntitlementMenuWindow.GetWindowsLocationForTradeTicker();
                        _TraderEntitlementMenuWindow.Activate();
                        _TraderEntitlementMenuWindow.Owner = Application.Current.MainWindow;
                        _TraderEntitlementMenuWindow.Activate();
                        _TraderEntitlementMenuWindow.Show();
                        _TraderEntitlementMenuWindow.Focus();
                        _TraderEntitlementMenuWindow.IsEnabled = true;

                        // The same four detail windows are hidden as in the reopen path, so only
                        // the new menu stays visible.
                        _TrdEntitlementWindow?.Hide();

                        _ClientMasterwindow?.Hide();

                        _Scrip_Block_Unblock?.Hide();

                        _Upload_Generate?.Hide();

                        // Registers the newly built menu window in the shared windows dictionary.
                        _TraderEntitlementMenuWindow.AddInWindowsDict();

                    }
                }
                // A separate if, not an else; since one role string cannot equal both names, at
                // most one of the two blocks runs per call.
                if (GlobalUserProperties.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {


                    // Logged-in state is checked again here even though the outer condition
                    // already required it.
                    if (GlobalUserProperties.GETInstance.IsLoggedIN)
                    {
                        ProfileSettings _ProfileSettingsWindow = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();

                        if (_ProfileSettingsWindow is not null)
                        {
                            _ProfileSettingsWindow.Focus();
                            // Index 6 is zero-based, so the seventh tab of the scrip tab control
                            // is selected before the window is shown.
                            _ProfileSettingsWindow.TabScripControl.SelectedIndex = 6;                           
                            _ProfileSettingsWindow.Owner = Application.Current.MainWindow;
                            _ProfileSettingsWindow.Show();
                        }
                        else
                        {
                            // Only InvalidOperationException from building or showing the settings
                            // window is caught; it is logged with -1 and the method's name.
                            try
                            {
                                _ProfileSettingsWindow = new ProfileSettings();
                                _ProfileSettingsWindow.ResizeMode = System.Windows.ResizeMode.NoResize;
                                _ProfileSettingsWindow.Owner = Application.Current.MainWindow;
                                _ProfileSettingsWindow.TabScripControl.SelectedIndex = 6;                                
                                _ProfileSettingsWindow.Show();
                            }
                            catch (InvalidOperationException ex)
                            {

                                ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod()!.Name);
                            }
                        }

                        // Registration runs after both branches, so an existing settings window is
                        // registered again each time it is brought forward.
                        _ProfileSettingsWindow.AddInWindowsDict();
                    }
                }
            }
        }
        /// <summary>
        /// Opens or restores the admin OTP window for an admin on a leased-line connection. Every
        /// window operation goes through synchronizationContext.Send, which runs its callback
        /// synchronously, so each step finishes before the next line runs.
        /// </summary>
        public void OpenAdminOTP(HotKey _hotKey)
        {
            if (GlobalUserProperties.GETInstance.IsLoggedIN == true)
            {
                // The role is compared case-insensitively; a null role gives null from the
                // null-conditional call, which never equals the admin name, so nothing opens.
                if (GlobalUserProperties.GETInstance.Role?.ToLower() == CommonFrontEnd.Model.Institution.UserType.Admin.ToString().ToLower())
                {
                    // The connection type is read from a static member of the session type, not
                    // from the session instance, and must match the name "L" exactly.
                    if (GlobalUserProperties.LeasedLineORInternet == Enumerations.Connection.L.ToString())
                    {
                        // This local is written inside the Send callback; because Send waits for
                        // the callback, the value is already set when the if below reads it.
                        bool isOTPBlockWindowalreadyOpen = false;

                        synchronizationContext.Send(new SendOrPostCallback((_) => {
                            OTPUnblock _OTPUnblockWindow = Application.Current.Windows.OfType<OTPUnblock>().FirstOrDefault();

                            if (_OTPUnblockWindow != null)
                            {
                                isOTPBlockWindowalreadyOpen = true;
                            }
                        }), null);

                        // Each callback looks the window up again instead of sharing a reference
                        // across callbacks.
                        if (isOTPBlockWindowalreadyOpen)
                        {
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                OTPUnblock _OTPUnblockWindow = Application.Current.Windows.OfType<OTPUnblock>().FirstOrDefault();
                                _OTPUnblockWindow.Owner = Application.Current.MainWindow;
                                _OTPUnblockWindow.Focus();
                                _OTPUnblockWindow.Show();
                            }), null);
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                OTPUnblock _OTPUnblockWindow = Application.Current.Windows.OfType<OTPUnblock>().FirstOrDefault();
                                // Setting WindowState to Normal restores the window if it was
                                // minimized before it is activated.
                                _OTPUnblockWindow.WindowState = WindowState.Normal;
                            }), null);
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                OTPUnblock _OTPUnblockWindow = Application.Current.Windows.OfType<OTPUnblock>().FirstOrDefault();
                                _OTPUnblockWindow.Activate();
                            }), null);
                        }
                        else
                        {
                            // The captured local is assigned in the first callback and used by the
                            // later ones; this depends on Send being synchronous, because a queued
                            // Post could run them before the window exists.
                            OTPUnblock _OTPUnblockWindow = null;
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                _OTPUnblockWindow = new OTPUnblock();
                            }), null);
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                _OTPUnblockWindow.Owner = Application.Current.MainWindow;
                            }), null);
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                _OTPUnblockWindow.Activate();
                            }), null);
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                _OTPUnblockWindow.Show();
                            }), null);
                            synchronizationContext.Send(new SendOrPostCallback((_) => {
                                // Registration happens only when a new window is created, not when
                                // an existing one is brought forward.
                                _OTPUnblockWindow.AddInWindowsDict();
                            }), null);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// For a logged-in admin, opens or refocuses the trade feed window. Any exception in the
        /// whole sequence is logged with -1 and the method name instead of being thrown.
        /// </summary>
        public void OpenTradeFeed()
        {
            try
            {
                if (GlobalUserProperties.GETInstance.Role == Enumerations.Role.Admin.ToString())
                {
                    if (GlobalUserProperties.GETInstance.IsLoggedIN)
                    {
                        TradeFeed _TradeFeedWindow = Application.Current.Windows.OfType<TradeFeed>().FirstOrDefault();

                        // An existing window is owned, shown and focused. A new one is owned,
                        // activated and shown; activation before Show has no visible window to act
                        // on yet.
                        if (_TradeFeedWindow is not null)
                        {
                            _TradeFeedWindow.Owner = Application.Current.MainWindow;
                            _TradeFeedWindow.Show();
                            _TradeFeedWindow.Focus();                            
                        }
                        else
                        {
                            _TradeFeedWindow = new TradeFeed();
                            _TradeFeedWindow.Owner = Application.Current.MainWindow;
                            _TradeFeedWindow.Activate();
                            _TradeFeedWindow.Show();
                        }

                        _TradeFeedWindow.AddInWindowsDict();
                    }
                }
            }
            catch (Exception exp)
            {
                ExceptionUtility.LogError(exp, -1, MethodBase.GetCurrentMethod()!.Name);
            }
        }



        /// <summary>
        /// Opens broker limits only for an institution login (IsINSTLoggedIN); the ordinary
        /// IsLoggedIN flag is not consulted.
        /// </summary>
        public void BrokerLimitFun(HotKey _hotKey)
        {
            if (GlobalUserProperties.GETInstance.IsINSTLoggedIN)
            {
                BrokerLimits _BrokerLimits = Application.Current.Windows.OfType<BrokerLimits>().FirstOrDefault();

                if (_BrokerLimits is not null)
                {                    
                    _BrokerLimits.Owner = Application.Current.MainWindow;                
                    _BrokerLimits.Focus();                    
                    // GetWindowsLocation runs on both paths before Show, so the window is placed
                    // before it appears.
                    _BrokerLimits.GetWindowsLocation();
                    _BrokerLimits.Show();                    
                }
                else
                {
                    _BrokerLimits = new BrokerLimits();                
                    _BrokerLimits.Activate();
                    _BrokerLimits.Owner = Application.Current.MainWindow;                                        
                    _BrokerLimits.Activate();
                    _BrokerLimits.GetWindowsLocation();
                    _BrokerLimits.Focus();
                    _BrokerLimits.Show();
                }
                // The window is registered in the shared dictionary on both paths, whether it was
                // found or created.
                _BrokerLimits.AddInWindowsDict();
            }
        }

        /// <summary>
        /// Opens the institution instruction summary report without any login or role check and
        /// refreshes its data every time it is opened.
        /// </summary>
        public void OpenInstructionSummaryReport()
        {
            var _InstSummaryInstructionReport = Application.Current.Windows.OfType<InstSummaryInstructionReport>().FirstOrDefault();

            if (_InstSummaryInstructionReport is not null)
            {
                _InstSummaryInstructionReport.Owner = Application.Current.MainWindow;
                _InstSummaryInstructionReport.Focus();
                _InstSummaryInstructionReport.GetWindowsLocation();
                _InstSummaryInstructionReport.Show();                
                // The refresh runs after Show on both paths, so the report reloads even when an
                // open window is only brought forward.
                InstSummaryReportVM.GetInstance.OnRefreshBtnClick();
            }
            else
            {
                _InstSummaryInstructionReport = new InstSummaryInstructionReport();
                // The new window is stored in the report view model's static field before it is
                // shown and before the refresh, so that refresh call can reach it through that
                // field.
                InstSummaryReportVM.objSummaryReport = _InstSummaryInstructionReport;
                _InstSummaryInstructionReport.Owner = Application.Current.MainWindow;
                _InstSummaryInstructionReport.Activate();
                _InstSummaryInstructionReport.GetWindowsLocation();
                _InstSummaryInstructionReport.Focus();
                _InstSummaryInstructionReport.Show();
                InstSummaryReportVM.GetInstance.OnRefreshBtnClick();
            }
            // The report window is registered in the shared dictionary on both paths.
            _InstSummaryInstructionReport.AddInWindowsDict();            
        }

        /// <summary>
        /// For an institution login, opens broker limit settings and then asks the limit management
        /// view model to request the broker limits.
        /// </summary>
        public void OpenBrokerLimitSettings()
        {
            if (GlobalUserProperties.GETInstance.IsINSTLoggedIN)
            {
                LimitManagementView _LimitManagementView = Application.Current.Windows.OfType<LimitManagementView>().FirstOrDefault();

                if (_LimitManagementView is not null)
                {
                    _LimitManagementView.Owner = Application.Current.MainWindow;
                    _LimitManagementView.Focus();                    
                    _LimitManagementView.GetWindowsLocation();
                    _LimitManagementView.Show();                    
                }
                else
                {
                    _LimitManagementView = new LimitManagementView();                    
                    _LimitManagementView.Activate();
                    _LimitManagementView.Owner = Application.Current.MainWindow;                                        
                    _LimitManagementView.Activate();
                    _LimitManagementView.GetWindowsLocation();
                    _LimitManagementView.Focus();
                    _LimitManagementView.Show();
                }
                _LimitManagementView.AddInWindowsDict();
                // The request is sent on every open, including when an existing window is only
                // brought forward, and after the window is registered.
                LimitManagementVM.GetInstance.InstituteRequestBrokerLimits();
            }
        }

        /// <summary>
        /// For an institution login, opens or refocuses the institution do-not-show settings
        /// window, named by its full namespace.
        /// </summary>
        public void OpenDoNotShowSetting()
        {
            if (GlobalUserProperties.GETInstance.IsINSTLoggedIN)
            {
                CommonFrontEnd.View.Institution.DoNotShowSetting _DoNotShowSetting = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.DoNotShowSetting>().FirstOrDefault();

                if (_DoNotShowSetting is not null)
                {
                    _DoNotShowSetting.Owner = Application.Current.MainWindow;
                    _DoNotShowSetting.Focus();
                    _DoNotShowSetting.GetWindowsLocation();
                    _DoNotShowSetting.Show();
                }
                else
                {
                    _DoNotShowSetting = new CommonFrontEnd.View.Institution.DoNotShowSetting();
                    _DoNotShowSetting.Activate();
                    _DoNotShowSetting.Owner = Application.Current.MainWindow;                
                    _DoNotShowSetting.Activate();
                    _DoNotShowSetting.GetWindowsLocation();
                    _DoNotShowSetting.Focus();
                    _DoNotShowSetting.Show();
                }
                // The settings window is registered in the shared dictionary on both paths.
                _DoNotShowSetting.AddInWindowsDict();                
            }

        }

        /// <summary>
        /// Shows market depth for the selected scrip. An institution terminal only sends a
        /// best-five request. A logged-in terminal sends the request and returns when the current
        /// order entry has a nonzero code for its segment, and otherwise opens the best-five market
        /// picture window.
        /// </summary>
        public void OpenMenuMarketPicture(HotKey _hotKey)
        {
            // below logic is applicable for institution terminal
            if (GlobalUserProperties.GETInstance.IsInstTerminal == true)
            {
                // When no scrip is selected (zero or negative), the first ZALVITRO master scrip with a
                // positive code becomes the selection. This needs at least one such scrip in the
                // master dictionary.
                if(UtilityOrderDetails.GETInstance.GlobalScripSelectedCode <=0)
                {
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = (MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(scrip_info => scrip_info.stTokenNum.ScripCode>0).Select(scrip_info => scrip_info.stTokenNum.ScripCode)).ToList()[0];
                }                
                // After the defaulting above, any code that was zero or negative has become
                // positive, so this guard only matters when the value was already positive to
                // begin with.
                if (UtilityOrderDetails.GETInstance.GlobalScripSelectedCode != 0 && UtilityOrderDetails.GETInstance.GlobalScripSelectedCode != -1)
                {                    
                    CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(UtilityOrderDetails.GETInstance.GlobalScripSelectedCode));
                }

            }
            else if (GlobalUserProperties.GETInstance.IsLoggedIN)
            {
                // CurrentOrderEntry is compared case-insensitively; a null value matches neither
                // Normal nor Fast and falls through to opening the window.
                if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == Enumerations.OrderEntryWindow.Normal.ToString().ToLower())
                {
                    // Equity, NEquity, Debt and EGR use GlobalScripSelectedCode; every other
                    // segment uses the derivative code GlobalScripSelectedCodeDerv.
                    if (NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.Equity.ToString() || NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.NEquity.ToString() ||
                        NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.Debt.ToString() || NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.EGR.ToString())
                    {
                        // A nonzero code sends the best-five request and the member query, then
                        // returns before the window code. For example, Equity with code 500
                        // returns here, while Equity with code 0 falls through to open the window.
                        if (UtilityOrderDetails.GETInstance.GlobalScripSelectedCode != 0)
                        {
                            CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(UtilityOrderDetails.GETInstance.GlobalScripSelectedCode));
                            BestFiveVM.MemberQueryBF();
                            return;
                        }
                    }
                    else
                    {
                        // Here the derivative code drives the request. For example, a Currency
                        // scrip with a derivative code of 0 skips the request and opens the window
                        // instead.
                        if (UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv != 0)
                        {
                            CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv));
                            BestFiveVM.MemberQueryBF();
                            return;
                        }
                    }
                }
                else if (UtilityOrderDetails.GETInstance.CurrentOrderEntry?.ToLower() == Enumerations.OrderEntryWindow.Fast.ToString().ToLower())
                {
                    // The fast order entry applies the same four-segment split, reading its
                    // segment from FOESelectedSegName.
                    if (FOESharedMemory.GetInstance.FOESelectedSegName == Enumerations.Segment.Equity.ToString() || FOESharedMemory.GetInstance.FOESelectedSegName == Enumerations.Segment.Debt.ToString() ||
                         FOESharedMemory.GetInstance.FOESelectedSegName == Enumerations.Segment.EGR.ToString() || FOESharedMemory.GetInstance.FOESelectedSegName == Enumerations.Segment.NEquity.ToString())
                    {
                        if (UtilityOrderDetails.GETInstance.GlobalScripSelectedCode != 0)
                        {
                            CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(UtilityOrderDetails.GETInstance.GlobalScripSelectedCode));
                            BestFiveVM.MemberQueryBF();
                            return;
                        }
                    }
                    else
                    {
                        if (UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv != 0)
                        {
                            CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv));
                            BestFiveVM.MemberQueryBF();
                            return;
                        }
                    }
                }

                // Reached when no order entry matches or the relevant code is zero. The window is
                // opened without sending a new best-five request.
                BestFiveMarketPicture _BestFiveMarketPictureWindow = Application.Current.Windows.OfType<BestFiveMarketPicture>().FirstOrDefault();

                if (_BestFiveMarketPictureWindow is not null)
                {                    
                    _BestFiveMarketPictureWindow.Owner = Application.Current.MainWindow;
                    _BestFiveMarketPictureWindow.Focus();
                    _BestFiveMarketPictureWindow.Show();
                }
                else
                {
                    _BestFiveMarketPictureWindow = new BestFiveMarketPicture();                    
                    _BestFiveMarketPictureWindow.Activate();
                    _BestFiveMarketPictureWindow.Owner = Application.Current.MainWindow;                                        
                    _BestFiveMarketPictureWindow.Activate();
                    // Only a newly created window is positioned; an existing one keeps its place.
                    _BestFiveMarketPictureWindow.GetWindowsLocation();
                    _BestFiveMarketPictureWindow.Show();
                }
                // Registers the best-five window in the shared dictionary after it is shown.
                _BestFiveMarketPictureWindow.AddInWindowsDict();
               
            }
        }

        /// <summary>
        /// Opens or refocuses the batch order window for a logged-in trader; the role is compared
        /// case-insensitively, and a null role opens nothing.
        /// </summary>
        public void OpenBatchOrderWindow(HotKey _hotKey)
        {
            if (GlobalUserProperties.GETInstance.IsLoggedIN)
            {
                if (GlobalUserProperties.GETInstance.Role?.ToLower() == CommonFrontEnd.Model.Institution.UserType.Trader.ToString().ToLower())
                {
                    BatchOrder _BatchOrderWindow = Application.Current.Windows.OfType<BatchOrder>().FirstOrDefault();

                    if (_BatchOrderWindow is not null)
                    {
                        _BatchOrderWindow.GetWindowsLocation();
                        _BatchOrderWindow.Owner = Application.Current.MainWindow;
                        _BatchOrderWindow.Focus();
                        _BatchOrderWindow.Show();                        
                    }
                    else
                    {
                        _BatchOrderWindow = new BatchOrder();
                        _BatchOrderWindow.Owner = Application.Current.MainWindow;
                        _BatchOrderWindow.Activate();
                        _BatchOrderWindow.GetWindowsLocation();
                        _BatchOrderWindow.Show();                        
                    }
                    // The batch order window is registered in the shared dictionary on both paths.
                    _BatchOrderWindow.AddInWindowsDict();
                }
            }
        }

        /// <summary>
        /// Sets the global news-open flag, opens or refocuses the news window, registers it and
        /// then fills the news details. Any exception along the way is logged rather than thrown.
        /// </summary>
        public void OpenNews(HotKey _hotKey)
        {
            if (GlobalUserProperties.GETInstance.IsLoggedIN)
            {
                try
                {
                    // The flag is set before the window lookup, so it is already true even if
                    // creating the window throws.
                    Globals.NewsWindowOpen = true;
                    CommonFrontEnd.View.News _NewsWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.News>().FirstOrDefault();

                    if (_NewsWindow is not null)
                    {
                        _NewsWindow.Owner = Application.Current.MainWindow;
                        _NewsWindow.Focus();
                        _NewsWindow.Show();
                    }
                    else
                    {
                        _NewsWindow = new CommonFrontEnd.View.News();
                        _NewsWindow.GetWindowsLocation();
                        _NewsWindow.Activate();
                        _NewsWindow.Owner = Application.Current.MainWindow;
                        _NewsWindow.Activate();
                        _NewsWindow.Show();
                    }
                    _NewsWindow.AddInWindowsDict();
                    // The news details are filled after every open, whether the window was found
                    // or newly created.
                    FillNewsDetails();
                }
                catch (Exception exp)
                {
                    ExceptionUtility.LogError(exp, -1, MethodBase.GetCurrentMethod()!.Name);
                }
            }
        }


        /// <summary>
        /// Opens or refocuses the scrip help window for a logged-in session and registers it on
        /// both paths.
        /// </summary>
        public void OpenScripHelpWindow(HotKey key)
        {
            if (GlobalUserProperties.GETInstance.IsLoggedIN)
            {
                ScripHelp _ScripHelpWindow = Application.Current.Windows.OfType<ScripHelp>().FirstOrDefault();

                if (_ScripHelpWindow is not null)
                {
                    _ScripHelpWindow.Owner = Application.Current.MainWindow;
                    _ScripHelpWindow.Focus();
                    _ScripHelpWindow.GetWindowsLocation();
                    _ScripHelpWindow.Show();
                }
                else
                {
                    _ScripHelpWindow = new ScripHelp();
                    _ScripHelpWindow.Activate();
                    _ScripHelpWindow.Owner = Application.Current.MainWindow;
                    _ScripHelpWindow.GetWindowsLocation();
                    _ScripHelpWindow.Focus();
                    _ScripHelpWindow.Show();
                }
                _ScripHelpWindow.AddInWindowsDict();
            }
        }


        /// <summary>
        /// Opens the second scrip info window and, when a source is available, passes a scrip code
        /// to OpenScripWindow. A visible normal order entry on Currency or Commodity takes
        /// precedence; otherwise the visible market watch's selected row is used.
        /// </summary>
        public void OpenScripHelpInfoDerivativeCurrencyWindow(HotKey key)
        {
            if (GlobalUserProperties.GETInstance.IsLoggedIN)
            {
                // ScripInfoFlag is set before the window is found or built, and before any scrip
                // code is chosen.
                ScripInfoFlag = true;
                ScripInfo2 _ScripInfoWindow = Application.Current.Windows.OfType<ScripInfo2>().FirstOrDefault();

                if (_ScripInfoWindow is not null)
                {
                    _ScripInfoWindow.Owner = Application.Current.MainWindow;
                    _ScripInfoWindow.Focus();
                    _ScripInfoWindow.GetWindowsLocation();
                    _ScripInfoWindow.Show();
                }
                else
                {
                    _ScripInfoWindow = new ScripInfo2();
                    _ScripInfoWindow.Activate();
                    _ScripInfoWindow.Owner = Application.Current.MainWindow;
                    _ScripInfoWindow.GetWindowsLocation();
                    _ScripInfoWindow.Focus();
                    _ScripInfoWindow.Show();
                }
                NormalOrderEntry? _normalOrderEntryWindow = Application.Current.Windows.OfType<NormalOrderEntry>()?.FirstOrDefault();
                CommonFrontEnd.View.Touchline.MarketWatch? _marketWatchWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Touchline.MarketWatch>().FirstOrDefault();
                // Only Currency and Commodity use the order entry here. For example, a visible
                // order entry on Equity falls through to the market watch branch instead.
                if (_normalOrderEntryWindow != null && _normalOrderEntryWindow.IsVisible && NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.Currency.ToString())
                {
                    // A code is sent only when the order entry's scrip list is non-null and
                    // non-empty; the code is ScripCodeSelected cast to int.
                    if (NormalOrderVM.GetInstance.ScripCodeLst != null && NormalOrderVM.GetInstance.ScripCodeLst.Count > 0)
                        OpenScripWindow((int)NormalOrderVM.GetInstance.ScripCodeSelected);
                }
                else if (_normalOrderEntryWindow != null && _normalOrderEntryWindow.IsVisible && NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.Commodity.ToString())
                {
                    if (NormalOrderVM.GetInstance.ScripCodeLst != null && NormalOrderVM.GetInstance.ScripCodeLst.Count > 0)
                        OpenScripWindow((int)NormalOrderVM.GetInstance.ScripCodeSelected);
                }
                else if (_marketWatchWindow != null && _marketWatchWindow.IsVisible)
                {
                    if (MarketWatchVM.SelectedItem != null)
                    {
                        // Only a positive Scriptcode0 on the selected market watch row is sent;
                        // zero or negative codes and a missing selection leave the window without
                        // a code.
                        if (MarketWatchVM.SelectedItem.Scriptcode0 > 0)
                        {
                            OpenScripWindow(MarketWatchVM.SelectedItem.Scriptcode0);
                        }
                    }
                }
            }
        }


        /// <summary>
        /// Opens the scrip info window, registers it and sends the scrip code from the visible
        /// order entry or market watch. Unlike the currency variant above, a visible normal order
        /// entry always takes precedence over the market watch.
        /// </summary>
        public void OpenScripHelpInfoWindow(HotKey key)
        {
            if (GlobalUserProperties.GETInstance.IsLoggedIN)
            {
                // ScripInfoFlag is set before the window is found or built, as in the currency
                // variant.
                ScripInfoFlag = true;
                ScripInfo _ScripInfoWindow = Application.Current.Windows.OfType<ScripInfo>().FirstOrDefault();

                if (_ScripInfoWindow is not null)
                {
                    _ScripInfoWindow.Owner = Application.Current.MainWindow;
                    _ScripInfoWindow.Focus();
                    _ScripInfoWindow.GetWindowsLocation();
                    _ScripInfoWindow.Show();
                }
                else
                {
                    _ScripInfoWindow = new ScripInfo();
                    _ScripInfoWindow.Activate();
                    _ScripInfoWindow.Owner = Application.Current.MainWindow;
                    _ScripInfoWindow.GetWindowsLocation();
                    _ScripInfoWindow.Show();
                    _ScripInfoWindow.Focus();
                }
                _ScripInfoWindow.AddInWindowsDict();

                NormalOrderEntry _normalOrderEntryWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
                CommonFrontEnd.View.Touchline.MarketWatch _marketWatchWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Touchline.MarketWatch>().FirstOrDefault();
                // When the order entry is visible, the market watch is never consulted. For
                // example, an order entry visible on Currency sends no code at all.
                if (_normalOrderEntryWindow != null && _normalOrderEntryWindow.IsVisible)
                {
                    if (_normalOrderEntryWindow.IsVisible && NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.Equity.ToString())
                    {
                        if (NormalOrderVM.GetInstance.ScripCodeLst != null && NormalOrderVM.GetInstance.ScripCodeLst.Count > 0)
                        {
                            // _isEquity records that the code comes from an Equity scrip; it is
                            // set before OpenScripWindow runs.
                            _isEquity = true;
                            OpenScripWindow((int)NormalOrderVM.GetInstance.ScripSelectedCode);
                        }
                    }
                    else if (_normalOrderEntryWindow.IsVisible && NormalOrderVM.GetInstance.ScripSelectedSegment == Enumerations.Segment.Debt.ToString())
                    {
                        if (NormalOrderVM.GetInstance.ScripCodeLst != null && NormalOrderVM.GetInstance.ScripCodeLst.Count > 0)
                        {
                            // For Debt the same call is made with _isEquity cleared; both segments
                            // pass ScripSelectedCode cast to int.
                            _isEquity = false;
                            OpenScripWindow((int)NormalOrderVM.GetInstance.ScripSelectedCode);
                        }
                    }
                }
                else if (_marketWatchWindow != null && _marketWatchWindow.IsVisible)
                {
                    if (MarketWatchVM.SelectedItem != null)
                    {
                        // As in the currency variant, only a positive Scriptcode0 on the selected
                        // row is sent to OpenScripWindow.
                        if (MarketWatchVM.SelectedItem.Scriptcode0 > 0)
                        {
                            OpenScripWindow(MarketWatchVM.SelectedItem.Scriptcode0);
                        }
                    }
                }
            }
        }


        #endregion REGION MENUS COMMANDS IMPLEMENTATION
    }
}
