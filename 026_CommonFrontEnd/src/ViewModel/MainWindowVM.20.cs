using CommonFrontEnd.Common;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Security;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        /// <summary>
        /// RtlGetVersion reports the real OS version, which the managed Environment.OSVersion can
        /// under-report on newer Windows when the application has no compatibility manifest. The
        /// caller must set OsVersionInfoSize before the call, or the native side rejects the
        /// buffer.
        /// </summary>
        [DllImport("ntdll.dll", SetLastError = true)]
        [SecurityCritical]
        internal static extern bool RtlGetVersion(ref OsVersionInfoEx versionInfo);

        /// <summary>
        /// This holds recalled split instructions, pairing a parent instruction id with the client
        /// codes that belong to it.
        /// </summary>
        public class RecallSplitInstructionMemory
        {
            private int parentInstructionId;
            private string clientCodes;
        }

        #region Bow Events
        /// <summary>
        /// Every command handler in this file ignores the binding parameter and forwards a fixed
        /// argument, so a CommandParameter set in XAML has no effect on these commands.
        /// </summary>
        private void OnCreateDealerTrader(object parameter) => CreateDealerTrader(null);

        private void OnAllDealerTrader(object parameter) => AllDealerTrader(null);

        private void OnAdminRegistration(object parameter) => AdminRegistrationclick(null);

        private void OnAdminDealerPasswordReset(object parameter) => AdminDealerPasswordReset(null);

        private void OnDealerTrader(object parameter) => DealerTrader(null);
        #endregion

        private void OnMenuCommandA(object parameter) => 슥();

        private void OnOrderSlicing(object parameter) => OrderSlicing();

        private void OnTimeBasedSliceExecutionScreen(object parameter) => TimeBasedSliceExecutionScreen();

        #region OrderButton_Click
        /// <summary>
        /// Unlike most handlers here, this one passes a computed argument instead of null, so the
        /// buy window receives a value from b.wn at the moment the command fires.
        /// </summary>
        private void OnOrderEntryBuyWindow(object parameter) => OrderEntryBuyWindow_Click(b.wn.슳싗());
        #endregion

        private void OnLoginScreen(object parameter) => LoginScreenClick(null);

        private void OnOpenWebappsWindow(object parameter) => OpenWebappsWindow(null);

        private void OnOpenInterest(object parameter) => OpenInterestClick(null);

        private void OnOpenVARPercetageWindow(object parameter) => OpenVARPercetageWindow(null);

        /// <summary>
        /// The argument 0 selects the default pending-order view. OnPendingOrderWindowType1 opens
        /// the same window with 1, so both commands share one implementation.
        /// </summary>
        private void OnPendingOrderWindow(object parameter) => PendingOrderWindowClick(0);

        private void OnReturnedOrderWindow(object parameter) => ReturnedOrderWindowClick(null);

        private void OnFullyExecutedOrderWindow(object parameter) => FullyExecutedOrderWindowClick(null);

        private void OnStopLossEntryWindow(object parameter) => StopLossEntryWindowClick(null);

        private void OnRetStopLossOrderWindow(object parameter) => RetStopLossOrderWindowClick(null);

        private void OnOpenNews(object parameter) => OpenNews(null);

        private void OnOpenScripHelpWindow(object parameter) => OpenScripHelpWindow(null);

        private void OnOpenScripHelpInfoWindow(object parameter) => OpenScripHelpInfoWindow(null);

        private void OnOpenIndexDetails(object parameter) => OpenIndexDetails(null);

        private void OnOpenAllIndices(object parameter) => OpenAllIndices(null);

        private void OnOpenBulletin(object parameter) => OpenBulletin(null);

        private void OnOpenSpeedtestlink(object parameter) => OpenSpeedtestlink(null);

        private void OnOpenMenuMarketPicture(object parameter) => OpenMenuMarketPicture(null);

        private void OnCorporateAction(object parameter) => CorporateAction_Click(null);

        private void OnOpenRBIReferanceRatedWindow(object parameter) => OpenRBIReferanceRatedWindow(null);

        private void OnSettingChange(object parameter) => SettingChangeClick(null);

        private void OnMenuFunctionKeys(object parameter) => MenuFunctionKeysClick(null);

        private void OnMenuOrder(object parameter) => MenuOrderClick(null);

        private void OnMenuOnlinePrint(object parameter) => MenuOnlinePrintClick(null);

        private void OnMenuSessionBroadcast(object parameter) => MenuSessionBroadcastClick(null);

        private void OnMenuAlertCatcher(object parameter) => MenuAlertCatcherClick(null);

        private void OnMenuAlertCatcherSetting(object parameter) => MenuAlertCatcherSettingClick(null);

        private void OnMenuGrabOddLot(object parameter) => MenuGrabOddLotClick(null);

        private void OnMenuBasketEntry(object parameter) => MenuBasketEntryClick(null);

        private void OnMenuMultiLegged(object parameter) => MenuMultiLeggedClick(null);

        private void OnMenuTimeandSale(object parameter) => MenuTimeandSaleClick(null);

        private void OnMenuOptionCalc(object parameter) => MenuOptionCalcClick(null);

        private void OnMenuAuctionPendingEntry(object parameter) => MenuAuctionPendingEntryClick(null);

        private void OnMenuAuctionOfferEntry1(object parameter) => MenuAuctionOfferEntry1Click(null);

        private void OnMenuAuctionDetails(object parameter) => MenuAuctionDetailsClick(null);

        private void OnMenuAuctionTouchLine(object parameter) => MenuAuctionTouchLineClick(null);

        private void OnMenuAuctionBatchEntry(object parameter) => MenuAuctionBatchEntryClick(null);

        private void OnMenuBowParticipantUser(object parameter) => MenuBowParticipantUser(null);

        private void OnMenuBowClientMaster(object parameter) => MenuBowClientMaster(null);

        private void OnBowSettingsWindow(object parameter) => BowSettingsWindow(null);

        private void OnMenuScripHelpComm(object parameter) => MenuScripHelpCommClickClick(null);

        private void OnMenuAuctionTrade(object parameter) => MenuAuctionTradeClick(null);

        private void OnMenuBasketProfiling(object parameter) => MenuBasketProfilingClick(null);

        private void OnMenuOptionChain(object parameter) => MenuOptionChainClick(null);

        /// <summary>
        /// This shares PendingOrderWindowClick with OnPendingOrderWindow and differs only by the
        /// type argument 1.
        /// </summary>
        private void OnPendingOrderWindowType1(object parameter) => PendingOrderWindowClick(1);

        private void OnMenuQuoteEntry(object parameter) => MenuQuoteEntryClick(null);

        private void OnMenuEmail(object parameter) => MenuEmailClick(null);

        /// <summary>
        /// The cast to HotKey is needed so overload resolution picks the HotKey overload of 슥
        /// rather than the parameterless one used by OnMenuCommandA.
        /// </summary>
        private void OnHotKeyCommand(object parameter) => 슥((HotKey)null);

        private void OnMenuColumn(object parameter) => MenuColumnClick(null);

        private void OnMenuColors(object parameter) => MenuColorsClick(null);

        private void OnMenuProxysetting(object parameter) => MenuProxysettingClick(null);

        /// <summary>
        /// The cast to HotKey selects the overload of 싟 that takes a HotKey. A bare null could be
        /// ambiguous if more overloads exist.
        /// </summary>
        private void OnHotKeyCommandAlt(object parameter) => 싟((HotKey)null);

        private void OnMenuIPSettings(object parameter) => MenuIPSettingsClick(null);

        private void OnOpenBatchOrderWindow(object parameter) => OpenBatchOrderWindow(null);

        private void OnOpenMarketReports(object parameter) => OpenMarketReports(null);

        private void OnOpenTrdEntitlementWindow(object parameter) => OpenTrdEntitlementWindow(null);

        private void OnOpenTradeFeed(object parameter) => OpenTradeFeed();

        private void OnOpenAdminOTP(object parameter) => OpenAdminOTP(null);

        private void OnSaveWorkspace(object parameter) => SaveWorkspace_Click(null);

        private void OnBrokerLimit(object parameter) => BrokerLimitFun(null);

        private void OnOpenInstructionSummaryReport(object parameter) => OpenInstructionSummaryReport();

        private void OnOpenBrokerLimitSettings(object parameter) => OpenBrokerLimitSettings();

        private void OnOpenDoNotShowSetting(object parameter) => OpenDoNotShowSetting();

        /// <summary>
        /// It passes true rather than null, unlike the neighbouring handlers.
        /// </summary>
        private void OnLoadCommonMessaging(object parameter) => loadcommonmessaging(true);

        private void OnNetPositionScripWise(object parameter) => NetPositionScripWiseClick(null);

        private void OnNetPositionClientWise(object parameter) => NetPositionClientWiseClick(null);

        private void OnTraderTickerMenu(object parameter) => TraderTickerMenuClick(null);

        private void OnDigitalClockMenu(object parameter) => DigitalClockMenuMenuClick(null);

        private void OnTradeLimits(object parameter) => TradeLimits_Click(null);

        private void OnMenuCommandB(object parameter) => 쌋();

        private void OnMenuCommandC(object parameter) => 시();

        private void OnUpMenu(object parameter) => UpMenu_Click();

        private void OnBowTradeLimitMargin(object parameter) => BowTradeLimitMargin_Click();

        /// <summary>
        /// The field order, types and sizes must stay exactly as they are, because the struct is
        /// marshalled field by field onto the native version-info layout. Reordering, adding or
        /// resizing a field shifts every later field and corrupts the values read back.
        /// </summary>
        internal struct OsVersionInfoEx
        {
            /// <summary>
            /// Set this to Marshal.SizeOf(typeof(OsVersionInfoEx)) before calling RtlGetVersion.
            /// The native side uses it to tell which version-info layout it is filling.
            /// </summary>
            internal int OsVersionInfoSize;
            internal int MajorVersion;
            internal int MinorVersion;
            internal int BuildNumber;
            internal int PlatformId;
            /// <summary>
            /// This is a fixed inline buffer of 128 characters, not a pointer, so SizeConst must
            /// match the native array length. Changing it changes the struct size and the offsets
            /// of every field after it.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 128)]
            internal string CsdVersion;
            internal ushort ServicePackMajor;
            internal ushort ServicePackMinor;
            internal short SuiteMask;
            internal byte ProductType;
            internal byte Reserved;
        }
    }
}
