/*
 * Maps the main window's menu and toolbar commands onto the methods of this partial view model
 * that open each screen. Each handler ignores the command's object parameter and calls one method.
 * Most pass null; a few pass a fixed value or call a parameterless overload of the same name. The
 * file also declares the ntdll RtlGetVersion import with its matching OsVersionInfoEx layout, and
 * a small nested class that holds an instruction id with client codes.
 */
using CommonFrontEnd.Common;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Security;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        /// <summary>
        /// Reads the running Windows version from ntdll into the caller's OsVersionInfoEx. The
        /// struct goes by ref so the native call writes its fields back. OsVersionInfoSize must be
        /// set to the struct's marshalled size before the call. SetLastError lets callers read
        /// Marshal.GetLastWin32Error afterwards.
        /// </summary>
        [DllImport("ntdll.dll", SetLastError = true)]
        [SecurityCritical]
        internal static extern bool RtlGetVersion(ref OsVersionInfoEx versionInfo);

        /// <summary>
        /// Pairs a parent instruction id with a string of client codes. Both fields are private and
        /// this class gives them no accessors.
        /// </summary>
        public class RecallSplitInstructionMemory
        {
            private int parentInstructionId;
            private string clientCodes;
        }

        #region Bow Events
        /// <summary>
        /// In the Bow handlers below, each drops the command parameter and passes null to its
        /// screen method, so the target gets no sender or argument.
        /// </summary>
        private void OnCreateDealerTrader(object parameter) => CreateDealerTrader(null);

        private void OnAllDealerTrader(object parameter) => AllDealerTrader(null);

        private void OnAdminRegistration(object parameter) => AdminRegistrationclick(null);

        private void OnAdminDealerPasswordReset(object parameter) => AdminDealerPasswordReset(null);

        private void OnDealerTrader(object parameter) => DealerTrader(null);
        #endregion

        private void OnMenuCommandA(object parameter) => MenuWatchEliteClick(null);

        /// <summary>
        /// The call has no argument, so it resolves to the parameterless OrderSlicing overload and
        /// not back to this one-parameter handler.
        /// </summary>
        private void OrderSlicing(object parameter) => OrderSlicing();

        private void TimeBasedSlicingExecution(object parameter) => TimeBasedSliceExecutionScreen();

        #region OrderButton_Click
        /// <summary>
        /// Unlike the null-passing handlers, the buy window gets the value returned by b.wn.슳싗().
        /// </summary>
        private void OrderEntryBuyClick(object parameter) => OrderEntryBuyWindow_Click(b.wn.슳싗());
        #endregion

        private void TermsandConditions(object parameter) => LoginScreenClick(null);

        private void OpenWeb(object parameter) => OpenWebappsWindow(null);

        private void OpenInterestWindow(object parameter) => OpenInterestClick(null);

        private void OpenVARPercentage(object parameter) => OpenVARPercetageWindow(null);

        /// <summary>
        /// Opens the pending order window with 0. OpenOrderDeleteClick calls the same method with
        /// 1, so this integer is all that tells the two menu entries apart.
        /// </summary>
        private void OpenPendingOrderWindow(object parameter) => PendingOrderWindowClick(0);

        private void OpenRejectedOrderWindow(object parameter) => ReturnedOrderWindowClick(null);

        private void OpenFulyExecutedOrder(object parameter) => FullyExecutedOrderWindowClick(null);

        private void OpenStopLossOrderWindow(object parameter) => StopLossEntryWindowClick(null);

        private void OpenRetStopLosOrderWindow(object parameter) => RetStopLossOrderWindowClick(null);

        private void OpenNewsWindow(object parameter) => OpenNews(null);

        private void ScripHelpClick(object parameter) => OpenScripHelpWindow(null);

        private void ScripInfoClick(object parameter) => OpenScripHelpInfoWindow(null);

        private void IndexDetailsClick(object parameter) => OpenIndexDetails(null);

        private void AllIndicsClick(object parameter) => OpenAllIndices(null);

        private void BulletinClick(object parameter) => OpenBulletin(null);

        private void OpentrlMenu(object parameter) => OpenSpeedtestlink(null);

        private void OpenMarketPicture(object parameter) => OpenMenuMarketPicture(null);

        private void corporateAction(object parameter) => CorporateAction_Click(null);

        private void OpenRbiReference(object parameter) => OpenRBIReferanceRatedWindow(null);

        private void OpenSettings(object parameter) => SettingChangeClick(null);

        private void OpenMenuFunctionKeys(object parameter) => MenuFunctionKeysClick(null);

        private void OpenMenuOrder(object parameter) => MenuOrderClick(null);

        private void OpenOnlinePrinting(object parameter) => MenuOnlinePrintClick(null);

        private void OpenSessionBroadcast(object parameter) => MenuSessionBroadcastClick(null);

        private void OpenAlertCatcher(object parameter) => MenuAlertCatcherClick(null);

        private void OpenAlertCatcherSettingView(object parameter) => MenuAlertCatcherSettingClick(null);

        private void OpenOddLotOrderView(object parameter) => MenuGrabOddLotClick(null);

        private void OpenBasketOrderView(object parameter) => MenuBasketEntryClick(null);

        private void OpenMultiLegMarketWatch(object parameter) => MenuMultiLeggedClick(null);

        private void OpenTimeandSalesView(object parameter) => MenuTimeandSaleClick(null);

        private void OpenOptionCalculator(object parameter) => MenuOptionCalcClick(null);

        private void OpenMenuAuctionPending(object parameter) => MenuAuctionPendingEntryClick(null);

        private void OpenAuctionOfferEntry(object parameter) => MenuAuctionOfferEntry1Click(null);

        private void OpenAuctionWindow(object parameter) => MenuAuctionDetailsClick(null);

        private void OpenAuctionTouchLineWindow(object parameter) => MenuAuctionTouchLineClick(null);

        private void OpenMenuAuctionBatch(object parameter) => MenuAuctionBatchEntryClick(null);

        private void OnMenuBowParticipantUser(object parameter) => MenuBowParticipantUser(null);

        private void OnMenuBowClientMaster(object parameter) => MenuBowClientMaster(null);

        private void OnBowSettingsWindow(object parameter) => BowSettingsWindow(null);

        private void OnMenuScripHelpComm(object parameter) => MenuScripHelpCommClickClick(null);

        private void OpenAuctionTrdWindow(object parameter) => MenuAuctionTradeClick(null);

        private void OpenMenuBasketProfilingWindow(object parameter) => MenuBasketProfilingClick(null);

        private void OpenOptionChainWindow(object parameter) => MenuOptionChainClick(null);

        /// <summary>
        /// Same pending order method as OpenPendingOrderWindow, with 1 in place of 0.
        /// </summary>
        private void OpenOrderDeleteClick(object parameter) => PendingOrderWindowClick(1);

        private void QuoteEntryone(object parameter) => MenuQuoteEntryClick(null);

        private void OpenEmailWindow(object parameter) => MenuEmailClick(null);

        /// <summary>
        /// The watch settings (theme) window, which OnMenuCommandA opens too.
        /// </summary>
        private void OpenThemeWindow(object parameter) => MenuWatchEliteClick(null);

        private void OpenColumnWindow(object parameter) => MenuColumnClick(null);

        private void OpenColorsWindow(object parameter) => MenuColorsClick(null);

        private void OpenProxyWindow(object parameter) => MenuProxysettingClick(null);

        /// <summary>
        /// Despite its name, this handler forwards to OpenFont.
        /// </summary>
        private void OpenClientWindow(object parameter) => OpenFont(null);

        private void OpenIPWindow(object parameter) => MenuIPSettingsClick(null);

        private void OpenMenuBatchOrders(object parameter) => OpenBatchOrderWindow(null);

        private void OpenMarketReportsView(object parameter) => OpenMarketReports(null);

        private void OpenTrdEntitlement(object parameter) => OpenTrdEntitlementWindow(null);

        private void DisplayFeed(object parameter) => OpenTradeFeed();

        private void DisplayAdminWindow(object parameter) => OpenAdminOTP(null);

        private void RenvanixSaveWorkspaceClick(object parameter) => SaveWorkspace_Click(null);

        private void OpenBrokerLimit(object parameter) => BrokerLimitFun(null);

        private void OpenSummaryReport(object parameter) => OpenInstructionSummaryReport();

        /// <summary>
        /// Same overload pattern as OrderSlicing: the empty argument list picks the parameterless
        /// method of the same name.
        /// </summary>
        private void OpenBrokerLimitSettings(object parameter) => OpenBrokerLimitSettings();

        private void OpenDoNotShowSetting(object parameter) => OpenDoNotShowSetting();

        /// <summary>
        /// Passes true to loadcommonmessaging where most handlers pass null.
        /// </summary>
        private void loadWndwLvl1Menu13(object parameter) => loadcommonmessaging(true);

        private void LaunchNetPosScripWise(object parameter) => NetPositionScripWiseClick(null);

        private void LaunchNetPosClientWise(object parameter) => NetPositionClientWiseClick(null);

        private void LaunchTraderTicker(object parameter) => TraderTickerMenuClick(null);

        private void loadDigitalClock(object parameter) => DigitalClockMenuMenuClick(null);

        private void TradeLimitsMenu_Click(object parameter) => TradeLimits_Click(null);

        private void OpenLockScreenMenu_Click(object parameter) => OpenLockScreenWindow_Click();

        /// <summary>
        /// The parameterless overloads are chosen here and in UpMenu_Click below, so neither
        /// handler calls itself.
        /// </summary>
        private void DownMenu_Click(object parameter) => DownMenu_Click();

        private void UpMenu_Click(object parameter) => UpMenu_Click();

        private void BowTradeLimitMarginMenu_Click(object parameter) => BowTradeLimitMargin_Click();

        /// <summary>
        /// Sequential layout keeps the fields in native order. The Unicode charset makes CsdVersion
        /// marshal as 128 UTF-16 characters held inline. Reordering or resizing any field would
        /// make RtlGetVersion write the wrong values into the wrong fields.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        internal struct OsVersionInfoEx
        {
            /// <summary>
            /// Set this to Marshal.SizeOf of the struct before the call, since the native side
            /// checks it to tell which version record it was given.
            /// </summary>
            internal int OsVersionInfoSize;
            internal int MajorVersion;
            internal int MinorVersion;
            internal int BuildNumber;
            internal int PlatformId;
            /// <summary>
            /// ByValTStr stores the string as a fixed 128-character array inside the struct, not as
            /// a pointer, so its full width counts toward the struct size.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 128)]
            internal string CsdVersion;
            /// <summary>
            /// The two service pack numbers are 16-bit unsigned values matching the native two-byte
            /// fields.
            /// </summary>
            internal ushort ServicePackMajor;
            internal ushort ServicePackMinor;
            /// <summary>
            /// A 16-bit field, so that ProductType and Reserved keep their native offsets.
            /// </summary>
            internal short SuiteMask;
            internal byte ProductType;
            /// <summary>
            /// Completes the native layout so that the marshalled size matches the native record.
            /// </summary>
            internal byte Reserved;
        }
    }
}
