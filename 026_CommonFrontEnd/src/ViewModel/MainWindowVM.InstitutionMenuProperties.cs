/*
 * Holds the shared, bindable state and the menu actions behind the institution and trading parts
 * of the main window. Most members are static string or bool properties: each setter stores the
 * value in a backing field and then raises NotifyStaticPropertyChanged with the property's own
 * name, so one assignment from anywhere updates every binding to that property. Each RelayCommand
 * property is built on its first read, kept, and forwarded to a handler method. The public opener
 * methods share one pattern. They first look for an already open window of the wanted type in
 * Application.Current.Windows and create one only if none is found. They then make the main window
 * its owner, show it, and most of them re-register it with CommonFunctions' window dictionary.
 * Several openers first check registration, login or role on STATIC.GETInstance and do nothing, or
 * ask the user to subscribe, when the check fails.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.View;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Utility;
using CommonFrontEnd.ViewModel.Settings;
using System.Windows.Threading;
using KeyMaps;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.ViewModel.Institution;
using CommonFrontEnd.View.Institution;
using System.Speech.Synthesis;
using System.Windows.Interop;
using CommonFrontEnd.ViewModel.Trade;
using CommonFrontEnd.View.Trade;
using BroadcastHelper;
using System.ComponentModel;
using Microsoft.Win32;
using System.Diagnostics.Eventing.Reader;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using System.Security.Cryptography;
using System.Windows.Automation;


namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The class containing properties and behaviour for all the pages 
    /// that are accessible through a left hand side menu. 
    /// </summary>


    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged

    {
        /// <summary>
        /// No setter in this class compares the new value with the old one. Every assignment, even
        /// of identical text, raises a change notification and makes bound views read the value
        /// again.
        /// </summary>
        public static string Instructionheader { get => _Instructionheader; set { _Instructionheader = value; NotifyStaticPropertyChanged(nameof(Instructionheader)); } }
        public static string OtherTerminalPosition { get => _OtherTerminalPosition; set { _OtherTerminalPosition = value; NotifyStaticPropertyChanged(nameof(OtherTerminalPosition)); } }

        /// <summary>
        /// The visibility-style members are typed as string, not as the WPF Visibility enum. Their
        /// setters accept any text, including null, and nothing here checks it, so whatever assigns
        /// them must supply a value the bound views can use.
        /// </summary>
        public static string MenuItemAdminRegistrationvisiblity { get => _MenuItemAdminRegistrationvisiblity; set { _MenuItemAdminRegistrationvisiblity = value; NotifyStaticPropertyChanged(nameof(MenuItemAdminRegistrationvisiblity)); } }
        public static string MenuItemAddDealerTraderVisibility { get => _MenuItemAddDealerTraderVisibility; set { _MenuItemAddDealerTraderVisibility = value; NotifyStaticPropertyChanged(nameof(MenuItemAddDealerTraderVisibility)); } }
        public static string MenuItemDealerTraderVisibility { get => _MenuItemDealerTraderVisibility; set { _MenuItemDealerTraderVisibility = value; NotifyStaticPropertyChanged(nameof(MenuItemDealerTraderVisibility)); } }
        public static string BOWSettingsVisibility { get => _BOWSettingsVisibility; set { _BOWSettingsVisibility = value; NotifyStaticPropertyChanged(nameof(BOWSettingsVisibility)); } }
        public static string MenuItemAllDealerTraderVisibility { get => _MenuItemAllDealerTraderVisibility; set { _MenuItemAllDealerTraderVisibility = value; NotifyStaticPropertyChanged(nameof(MenuItemAllDealerTraderVisibility)); } }

        /// <summary>
        /// Because these properties are static, one value is shared by every MainWindowVM instance
        /// and by any other code that sets it. A change made from one window therefore shows in all
        /// bindings at once.
        /// </summary>
        public static string ParentInstructionVisibility { get => _ParentInstructionVisibility; set { _ParentInstructionVisibility = value; NotifyStaticPropertyChanged(nameof(ParentInstructionVisibility)); } }
        /// <summary>
        /// The Is...Enabled members are plain bools, kept separate from the string visibility
        /// members. A menu entry can therefore be visible but disabled, or the reverse, depending
        /// on which pair is set.
        /// </summary>
        public static bool IsParentInstructionEnabled { get => _IsParentInstructionEnabled; set { _IsParentInstructionEnabled = value; NotifyStaticPropertyChanged(nameof(IsParentInstructionEnabled)); } }
        public static bool IsSplitInstructionEnabled { get => _IsSplitInstructionEnabled; set { _IsSplitInstructionEnabled = value; NotifyStaticPropertyChanged(nameof(IsSplitInstructionEnabled)); } }
        public static string ViewTransactionVisibility { get => _ViewTransactionVisibility; set { _ViewTransactionVisibility = value; NotifyStaticPropertyChanged(nameof(ViewTransactionVisibility)); } }
        public static string SplitInstructionVisibility { get => _SplitInstructionVisibility; set { _SplitInstructionVisibility = value; NotifyStaticPropertyChanged(nameof(SplitInstructionVisibility)); } }
        public static string ParentSplitInstrcutionVisibility { get => _ParentSplitInstrcutionVisibility; set { _ParentSplitInstrcutionVisibility = value; NotifyStaticPropertyChanged(nameof(ParentSplitInstrcutionVisibility)); } }

        /// <summary>
        /// Each property here is independent. Setting one visibility never changes another, so
        /// hiding a whole menu group means assigning every member of that group.
        /// </summary>
        public static string InstructionReportVisibility { get => _InstructionReportVisibility; set { _InstructionReportVisibility = value; NotifyStaticPropertyChanged(nameof(InstructionReportVisibility)); } }
        public static string INSTFileSettingsVisibility { get => _INSTFileSettingsVisibility; set { _INSTFileSettingsVisibility = value; NotifyStaticPropertyChanged(nameof(INSTFileSettingsVisibility)); } }
        public static string BowTradeLimitVisibility { get => _BowTradeLimitVisibility; set { _BowTradeLimitVisibility = value; NotifyStaticPropertyChanged(nameof(BowTradeLimitVisibility)); } }
        public static string AllocationReportVisibility { get => _AllocationReportVisibility; set { _AllocationReportVisibility = value; NotifyStaticPropertyChanged(nameof(AllocationReportVisibility)); } }
        public static string InstAccessRightsVisibility { get => _InstAccessRightsVisibility; set { _InstAccessRightsVisibility = value; NotifyStaticPropertyChanged(nameof(InstAccessRightsVisibility)); } }
        public static string BrokerEmpanelmentVisibility { get => _BrokerEmpanelmentVisibility; set { _BrokerEmpanelmentVisibility = value; NotifyStaticPropertyChanged(nameof(BrokerEmpanelmentVisibility)); } }
        public static string TradesInstMenu { get => _TradesInstMenu; set { _TradesInstMenu = value; NotifyStaticPropertyChanged(nameof(TradesInstMenu)); } }
        /// <summary>
        /// This member belongs to each MainWindowVM instance, unlike the static members around it,
        /// so its value is not shared between instances.
        /// </summary>
        public string InstReportsMenu { get => _InstReportsMenu; set { _InstReportsMenu = value; NotifyStaticPropertyChanged(nameof(InstReportsMenu)); } }

        /// <summary>
        /// These menu members are written in two-line form but behave exactly like the one-line
        /// properties above: store, then notify by name.
        /// </summary>
        public static string TESTING
        { get => _TESTING; set { _TESTING = value; NotifyStaticPropertyChanged(nameof(TESTING)); } }
        public static string INSTInstructionsMenu
        { get => _INSTInstructionsMenu; set { _INSTInstructionsMenu = value; NotifyStaticPropertyChanged(nameof(INSTInstructionsMenu)); } }
        public static string UserManagementMenu
        { get => _UserManagementMenu; set { _UserManagementMenu = value; NotifyStaticPropertyChanged(nameof(UserManagementMenu)); } }

        public static string InstructionAcknowledementVisibility { get => _InstructionAcknowledementVisibility; set { _InstructionAcknowledementVisibility = value; NotifyStaticPropertyChanged(nameof(InstructionAcknowledementVisibility)); } }

        public static string InstructionVisibility { get => _InstructionVisibility; set { _InstructionVisibility = value; NotifyStaticPropertyChanged(nameof(InstructionVisibility)); } }
        /// <summary>
        /// The trailing digits in names such as LimitManagement2 and InstructionSummaryReport2
        /// carry no logic. Each is a separate property with its own backing field and its own
        /// notification.
        /// </summary>
        public static string LimitManagement2
        { get => _LimitManagement2; set { _LimitManagement2 = value; NotifyStaticPropertyChanged(nameof(LimitManagement2)); } }
        public static string InstructionSummaryReport2
        { get => _InstructionSummaryReport2; set { _InstructionSummaryReport2 = value; NotifyStaticPropertyChanged(nameof(InstructionSummaryReport2)); } }
        public static string BrokerLimitVisiblity
        { get => _BrokerLimitVisiblity; set { _BrokerLimitVisiblity = value; NotifyStaticPropertyChanged(nameof(BrokerLimitVisiblity)); } }

        /// <summary>
        /// Written in block form, but it works the same way as the one-line members: the value is
        /// stored first and the notification is raised afterwards, so a handler reacting to it
        /// already reads the new value.
        /// </summary>
        public static string DoNotShowSettingVisibility
        {
            get => _DoNotShowSettingVisibility;
            set
            {
                _DoNotShowSettingVisibility = value;
                NotifyStaticPropertyChanged(nameof(DoNotShowSettingVisibility));
            }

        }

        public static string BrokerLimitSettingVisiblity { get => _BrokerLimitSettingVisiblity; set { _BrokerLimitSettingVisiblity = value; NotifyStaticPropertyChanged(nameof(BrokerLimitSettingVisiblity)); } }
        public static string MenuItemSummaryReportVisibility { get => _MenuItemSummaryReportVisibility; set { _MenuItemSummaryReportVisibility = value; NotifyStaticPropertyChanged(nameof(MenuItemSummaryReportVisibility)); } }
        public static string OtherTerminalPositionVisibility { get => _OtherTerminalPositionVisibility; set { _OtherTerminalPositionVisibility = value; NotifyStaticPropertyChanged(nameof(OtherTerminalPositionVisibility)); } }
        public static string InstructionTradeVisibility { get => _InstructionTradeVisibility; set { _InstructionTradeVisibility = value; NotifyStaticPropertyChanged(nameof(InstructionTradeVisibility)); } }

        /// <summary>
        /// This is text content rather than a visibility flag. The setter passes null or empty text
        /// through unchanged, and a bound view shows whatever it receives.
        /// </summary>
        public static string BrokerEmpanelemntText { get => _BrokerEmpanelemntText; set { _BrokerEmpanelemntText = value; NotifyStaticPropertyChanged(nameof(BrokerEmpanelemntText)); } }

        /// <summary>
        /// The four numbered shortcut members are unrelated properties. Nothing ties their numbers
        /// to the other numbered headers in this class, and each change notifies only its own name.
        /// </summary>
        public static string InstMenuheader4shortcut { get => _InstMenuheader4shortcut; set { _InstMenuheader4shortcut = value; NotifyStaticPropertyChanged(nameof(InstMenuheader4shortcut)); } }
        public static string InstMenuheader3shortcut { get => _InstMenuheader3shortcut; set { _InstMenuheader3shortcut = value; NotifyStaticPropertyChanged(nameof(InstMenuheader3shortcut)); } }
        public static string InstMenuheader2shortcut { get => _InstMenuheader2shortcut; set { _InstMenuheader2shortcut = value; NotifyStaticPropertyChanged(nameof(InstMenuheader2shortcut)); } }
        public static string InstMenuheader1shortcut { get => _InstMenuheader1shortcut; set { _InstMenuheader1shortcut = value; NotifyStaticPropertyChanged(nameof(InstMenuheader1shortcut)); } }

        /// <summary>
        /// Binding paths must match these property names exactly as written, including the
        /// lower-case first letters and spellings such as Instrcution and Achknowledgement. This is
        /// because nameof sends the declared name to the notification, and a binding spelled
        /// differently never updates.
        /// </summary>
        public static string parentinstructionheader1
        {
            get { return _parentinstructionheader1; }
            set { _parentinstructionheader1 = value; NotifyStaticPropertyChanged(nameof(parentinstructionheader1)); }
        }


        public static string SplitInstructionheader2
        {
            get { return _SplitInstructionheader2; }
            set { _SplitInstructionheader2 = value; NotifyStaticPropertyChanged(nameof(SplitInstructionheader2)); }
        }

        public static string ParentSplitInstructionheader3
        {
            get { return _ParentSplitInstructionheader3; }
            set { _ParentSplitInstructionheader3 = value; NotifyStaticPropertyChanged(nameof(ParentSplitInstructionheader3)); }
        }

        public static string TradeHeader3
        {
            get { return _TradeHeader3; }
            set { _TradeHeader3 = value; NotifyStaticPropertyChanged(nameof(TradeHeader3)); }
        }

        public static string ViewTransactionHeader1
        {
            get { return _ViewTransactionHeader1; }
            set { _ViewTransactionHeader1 = value; NotifyStaticPropertyChanged(nameof(ViewTransactionHeader1)); }
        }


        /// <summary>
        /// The property name and the name sent in its notification are the same spelling. Renaming
        /// the property through nameof keeps them aligned, but XAML bindings that use the old text
        /// would then silently stop updating.
        /// </summary>
        public static string InstructionAchknowledgementHeader1
        {
            get { return _InstructionAchknowledgementHeader1; }
            set { _InstructionAchknowledgementHeader1 = value; NotifyStaticPropertyChanged(nameof(InstructionAchknowledgementHeader1)); }
        }

        public static string InstFileSettings2
        {
            get { return _InstFileSettings2; }
            set { _InstFileSettings2 = value; NotifyStaticPropertyChanged(nameof(InstFileSettings2)); }
        }

        public static string InstructionHeader1
        {
            get { return _InstructionHeader1; }
            set { _InstructionHeader1 = value; NotifyStaticPropertyChanged(nameof(InstructionHeader1)); }
        }

        public static string OtherTerminalPosition1
        {
            get { return _OtherTerminalPosition1; }
            set { _OtherTerminalPosition1 = value; NotifyStaticPropertyChanged(nameof(OtherTerminalPosition1)); }
        }

        /// <summary>
        /// AllocationReportheader and AllocationReportheader1 are two distinct properties with
        /// distinct backing fields. Setting one leaves the other as it was.
        /// </summary>
        public static string AllocationReportheader
        {
            get { return _AllocationReportheader; }
            set { _AllocationReportheader = value; NotifyStaticPropertyChanged(nameof(AllocationReportheader)); }
        }

        public static string AdminTraderPasswordResetheader2
        {
            get { return _AdminTraderPasswordResetheader2; }
            set { _AdminTraderPasswordResetheader2 = value; NotifyStaticPropertyChanged(nameof(AdminTraderPasswordResetheader2)); }
        }

        public static string AllocationReportheader1
        {
            get { return _AllocationReportheader1; }
            set { _AllocationReportheader1 = value; NotifyStaticPropertyChanged(nameof(AllocationReportheader1)); }
        }

        public static string InstAccessRightsheader
        {
            get { return _InstAccessRightsheader; }
            set { _InstAccessRightsheader = value; NotifyStaticPropertyChanged(nameof(InstAccessRightsheader)); }
        }

        public static string InstAccessRightsText
        {
            get { return _InstAccessRightsText; }
            set { _InstAccessRightsText = value; NotifyStaticPropertyChanged(nameof(InstAccessRightsText)); }
        }

        /// <summary>
        /// Despite the lower-case name, this is the same static store-then-notify pattern. Its
        /// string value is not validated here.
        /// </summary>
        public static string expandervisibility
        {
            get { return _expandervisibility; }
            set { _expandervisibility = value; NotifyStaticPropertyChanged(nameof(expandervisibility)); }
        }

        /// <summary>
        /// The four auction flags are independent bools, and no setter here keeps them consistent
        /// with each other. Enabling pending does not enable offer, batch or trade.
        /// </summary>
        public static bool AuctionPendingEnabled { get => _AuctionPendingEnabled; set { _AuctionPendingEnabled = value; NotifyStaticPropertyChanged(nameof(AuctionPendingEnabled)); } }
        public static bool AuctionOfferEnabled { get => _AuctionOfferEnabled; set { _AuctionOfferEnabled = value; NotifyStaticPropertyChanged(nameof(AuctionOfferEnabled)); } }
        public static bool AuctionBatchEnabled { get => _AuctionBatchEnabled; set { _AuctionBatchEnabled = value; NotifyStaticPropertyChanged(nameof(AuctionBatchEnabled)); } }
        public static bool AuctionTradeEnabled { get => _AuctionTradeEnabled; set { _AuctionTradeEnabled = value; NotifyStaticPropertyChanged(nameof(AuctionTradeEnabled)); } }

        public static string ttOrderProfiling
        {
            get { return _ttOrderProfiling; }
            set { _ttOrderProfiling = value; NotifyStaticPropertyChanged(nameof(ttOrderProfiling)); }
        }

        public static string OrderProfilingShortCutKey
        {
            get { return _OrderProfilingShortCutKey; }
            set { _OrderProfilingShortCutKey = value; NotifyStaticPropertyChanged(nameof(OrderProfilingShortCutKey)); }
        }

        public static string ttLogin
        {
            get { return _ttLogin; }
            set { _ttLogin = value; NotifyStaticPropertyChanged(nameof(ttLogin)); }
        }

        /// <summary>
        /// Assigning Login only stores and announces the text. It performs no sign-in and changes
        /// nothing on STATIC.GETInstance.
        /// </summary>
        public static string Login
        {
            get
            {
                return _Login;
            }
            set
            {
                _Login = value;
                NotifyStaticPropertyChanged(nameof(Login));
            }
        }

        /// <summary>
        /// The buy and sell order-entry text members are separate fields. Updating one side never
        /// updates the other.
        /// </summary>
        public static string ttOrderEntryBuy
        {
            get { return _ttOrderEntryBuy; }
            set
            {
                _ttOrderEntryBuy = value;
                NotifyStaticPropertyChanged(nameof(ttOrderEntryBuy));
            }
        }

        public static string ttOrderEntrySell
        {
            get { return _ttOrderEntrySell; }
            set
            {
                _ttOrderEntrySell = value;
                NotifyStaticPropertyChanged(nameof(ttOrderEntrySell));
            }
        }

        public static string ttPendingOrder
        {
            get { return _ttPendingOrder; }
            set { _ttPendingOrder = value; NotifyStaticPropertyChanged(nameof(ttPendingOrder)); }
        }

        public static string ttTouchline
        {
            get { return _ttTouchline; }
            set { _ttTouchline = value; NotifyStaticPropertyChanged(nameof(ttTouchline)); }
        }

        public static string Touchline
        {
            get { return _Touchline; }
            set { _Touchline = value; NotifyStaticPropertyChanged(nameof(Touchline)); }
        }

        /// <summary>
        /// Each feature here tends to come as a pair: one member beginning with tt and one ending
        /// in ShortCutKey. The two are not linked in code, so each must be set on its own.
        /// </summary>
        public static string ttReturnedOrder
        {
            get { return _ttReturnedOrder; }
            set
            {
                _ttReturnedOrder = value;
                NotifyStaticPropertyChanged(nameof(ttReturnedOrder));
            }
        }

        public static string ReturnedOrderShortCutKey
        {
            get { return _ReturnedOrderShortCutKey; }
            set { _ReturnedOrderShortCutKey = value; NotifyStaticPropertyChanged(nameof(ReturnedOrderShortCutKey)); }

        }

        public static string ttSaudas
        {
            get { return _ttSaudas; }
            set
            {
                _ttSaudas = value;
                NotifyStaticPropertyChanged(nameof(ttSaudas));
            }
        }

        public static string SaudasShortCutKey
        {
            get { return _SaudasShortCutKey; }
            set
            {
                _SaudasShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(SaudasShortCutKey));
            }
        }

        public static string ttNews
        {
            get { return _ttNews; }
            set
            {
                _ttNews = value;
                NotifyStaticPropertyChanged(nameof(ttNews));
            }
        }

        /// <summary>
        /// OrderEntryShortKeyBuy and OrderEntryShortCutKeyBuy are two separate properties with
        /// separate backing fields. A binding to one does not see assignments to the other.
        /// </summary>
        public static string OrderEntryShortKeyBuy
        {
            get { return _OrderEntryShortKeyBuy; }
            set
            {
                _OrderEntryShortKeyBuy = value;
                NotifyStaticPropertyChanged(nameof(OrderEntryShortKeyBuy));
            }
        }

        public static string OrderEntryShortCutKeyBuy
        {
            get { return _OrderEntryShortCutKeyBuy; }
            set
            {
                _OrderEntryShortCutKeyBuy = value;
                NotifyStaticPropertyChanged(nameof(OrderEntryShortCutKeyBuy));
            }
        }

        /// <summary>
        /// ttOrderEntryShortKeyBuy is also separate from ttOrderEntryBuy. Four distinct buy-side
        /// text members exist, each with its own notification.
        /// </summary>
        public static string ttOrderEntryShortKeyBuy
        {
            get { return _ttOrderEntryShortKeyBuy; }
            set
            {
                _ttOrderEntryShortKeyBuy = value;
                NotifyStaticPropertyChanged(nameof(ttOrderEntryShortKeyBuy));
            }
        }

        /// <summary>
        /// This is the sell-side counterpart of the buy shortcut members above, with the same split
        /// between ShortKey and ShortCutKey names.
        /// </summary>
        public static string OrderEntryShortKeySell
        {
            get { return _OrderEntryShortKeySell; }
            set
            {
                _OrderEntryShortKeySell = value;
                NotifyStaticPropertyChanged(nameof(OrderEntryShortKeySell));
            }
        }

        public static string OrderEntryShortCutKeySell
        {
            get { return _OrderEntryShortCutKeySell; }
            set
            {
                _OrderEntryShortCutKeySell = value;
                NotifyStaticPropertyChanged(nameof(OrderEntryShortCutKeySell));
            }
        }

        public static string PendingOrderHeader
        {
            get { return _PendingOrderHeader; }
            set
            {
                _PendingOrderHeader = value;
                NotifyStaticPropertyChanged(nameof(PendingOrderHeader));
            }
        }

        public static string PendingOrderShortCutKey
        {
            get { return _PendingOrderShortCutKey; }
            set { _PendingOrderShortCutKey = value; NotifyStaticPropertyChanged(nameof(PendingOrderShortCutKey)); }
        }

        /// <summary>
        /// The hd prefix marks these two members apart from the tt and ShortCutKey members, but the
        /// mechanism is identical: store, then notify.
        /// </summary>
        public static string hdOrderDelete
        {
            get { return _hdOrderDelete; }
            set
            {
                _hdOrderDelete = value;
                NotifyStaticPropertyChanged(nameof(hdOrderDelete));
            }
        }

        public static string hdOrderDeleteShortCutKey
        {
            get { return _hdOrderDeleteShortCutKey; }
            set
            {
                _hdOrderDeleteShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(hdOrderDeleteShortCutKey));
            }
        }

        public static string ttOrderEntryShortKeySell
        {
            get { return _ttOrderEntryShortKeySell; }
            set
            {
                _ttOrderEntryShortKeySell = value;
                NotifyStaticPropertyChanged(nameof(ttOrderEntryShortKeySell));
            }
        }

        public static string ttIndexDetails
        {
            get { return _ttIndexDetails; }
            set
            {
                _ttIndexDetails = value;
                NotifyStaticPropertyChanged(nameof(ttIndexDetails));
            }
        }

        public static string IndexDetailsShortCutKey
        {
            get { return _IndexDetailsShortCutKey; }
            set
            {
                _IndexDetailsShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(IndexDetailsShortCutKey));
            }
        }

        public static string ttAllIndices
        {
            get { return _ttAllIndices; }
            set
            {
                _ttAllIndices = value;
                NotifyStaticPropertyChanged(nameof(ttAllIndices));
            }
        }

        public static string AllIndicesShortCutKey
        {
            get { return _AllIndicesShortCutKey; }
            set
            {
                _AllIndicesShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(AllIndicesShortCutKey));
            }
        }

        /// <summary>
        /// Like every static member in this class, this value persists for the life of the process
        /// and is not reset when a window closes.
        /// </summary>
        public static string ttNetposScripWise
        {
            get { return _ttNetposScripWise; }
            set
            {
                _ttNetposScripWise = value;
                NotifyStaticPropertyChanged(nameof(ttNetposScripWise));
            }
        }

        public static string NetposScripWiseShortCutKey
        {
            get { return _NetposScripWiseShortCutKey; }
            set
            {
                _NetposScripWiseShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(NetposScripWiseShortCutKey));
            }
        }

        public static string ttWorkspace
        {
            get { return _ttWorkspace; }
            set
            {
                _ttWorkspace = value;
                NotifyStaticPropertyChanged(nameof(ttWorkspace));
            }
        }

        public static string ttNetposClientWise
        {
            get { return _ttNetposClientWise; }
            set { _ttNetposClientWise = value; NotifyStaticPropertyChanged(nameof(ttNetposClientWise)); }
        }

        public static string NetposClientWiseShortCutKey
        {
            get { return _NetposClientWiseShortCutKey; }
            set
            {
                _NetposClientWiseShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(NetposClientWiseShortCutKey));
            }
        }

        /// <summary>
        /// The auction text members pair with the Auction...Enabled bools only by name. Nothing in
        /// the code connects setting one to the other.
        /// </summary>
        public static string ttAuctionPending
        {
            get { return _ttAuctionPending; }
            set { _ttAuctionPending = value; NotifyStaticPropertyChanged(nameof(ttAuctionPending)); }
        }

        public static string ttAuctionOfferEntry
        {
            get { return _ttAuctionOfferEntry; }
            set
            {
                _ttAuctionOfferEntry = value;
                NotifyStaticPropertyChanged(nameof(ttAuctionOfferEntry));
            }
        }

        public static string ttAuctionBatch
        {
            get { return _ttAuctionBatch; }
            set { _ttAuctionBatch = value; NotifyStaticPropertyChanged(nameof(ttAuctionBatch)); }
        }

        public static string ttAuctionTouchLine
        {
            get { return _ttAuctionTouchLine; }
            set
            {
                _ttAuctionTouchLine = value;
                NotifyStaticPropertyChanged(nameof(ttAuctionTouchLine));
            }
        }

        public static string ttAuctionTrade
        {
            get { return _ttAuctionTrade; }
            set { _ttAuctionTrade = value; NotifyStaticPropertyChanged(nameof(ttAuctionTrade)); }
        }

        public static string ttOnlinePrinting
        {
            get { return _ttOnlinePrinting; }
            set
            {
                _ttOnlinePrinting = value;
                NotifyStaticPropertyChanged(nameof(ttOnlinePrinting));
            }
        }

        public static string ttSessionBroadcast
        {
            get { return _ttSessionBroadcast; }
            set
            {
                _ttSessionBroadcast = value;
                NotifyStaticPropertyChanged(nameof(ttSessionBroadcast));
            }
        }

        public static string ttScripProfiling
        {
            get { return _ttScripProfiling; }
            set
            {
                _ttScripProfiling = value;
                NotifyStaticPropertyChanged(nameof(ttScripProfiling));
            }
        }

        public static string ttScripHelp
        {
            get { return _ttScripHelp; }
            set
            {
                _ttScripHelp = value;
                NotifyStaticPropertyChanged(nameof(ttScripHelp));
            }
        }

        public static string ScripHelpShortCutKey
        {
            get { return _ScripHelpShortCutKey; }
            set
            {
                _ScripHelpShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(ScripHelpShortCutKey));
            }
        }

        /// <summary>
        /// TradeLimitsShortCutKey has its own field as well. Changing the text here does not rebind
        /// any key gesture by itself; it only raises the notification.
        /// </summary>
        public static string ttTradeLimits
        {
            get { return _ttTradeLimits; }
            set
            {
                _ttTradeLimits = value;
                NotifyStaticPropertyChanged(nameof(ttTradeLimits));
            }
        }

        public static string TradeLimitsShortCutKey
        {
            get { return _TradeLimitsShortCutKey; }
            set
            {
                _TradeLimitsShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(TradeLimitsShortCutKey));
            }
        }

        public static string ttOpenInterest
        {
            get { return _ttOpenInterest; }
            set { _ttOpenInterest = value; NotifyStaticPropertyChanged(nameof(ttOpenInterest)); }
        }

        public static string OpenInterestShortCutKey
        {
            get { return _OpenInterestShortCutKey; }
            set
            {
                _OpenInterestShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(OpenInterestShortCutKey));
            }
        }

        public static string ttOptionChain
        {
            get { return _ttOptionChain; }
            set { _ttOptionChain = value; NotifyStaticPropertyChanged(nameof(ttOptionChain)); }
        }

        public static string OptionChainShortCutKey
        {
            get { return _OptionChainShortCutKey; }
            set
            {
                _OptionChainShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(OptionChainShortCutKey));
            }
        }

        public static string ttMarketReports
        {
            get { return _ttMarketReports; }
            set { _ttMarketReports = value; NotifyStaticPropertyChanged(nameof(ttMarketReports)); }
        }

        public static string MarketReportsShortCutKey
        {
            get { return _MarketReportsShortCutKey; }
            set
            {
                _MarketReportsShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(MarketReportsShortCutKey));
            }
        }

        public static string ttWebApps
        {
            get { return _ttWebApps; }
            set
            {
                _ttWebApps = value;
                NotifyStaticPropertyChanged(nameof(ttWebApps));
            }
        }

        public static string WebAppsShortCutKey
        {
            get { return _WebAppsShortCutKey; }
            set
            {
                _WebAppsShortCutKey = value;
                NotifyStaticPropertyChanged(nameof(WebAppsShortCutKey));
            }
        }

        public static string ttTwsHelp
        {
            get { return _ttTwsHelp; }
            set { _ttTwsHelp = value; NotifyStaticPropertyChanged(nameof(ttTwsHelp)); }
        }

        /// <summary>
        /// The property name is spelled Percetage, and bindings must use that exact spelling.
        /// </summary>
        public static string ttVARPercetage
        {
            get { return _ttVARPercetage; }
            set
            {
                _ttVARPercetage = value;
                NotifyStaticPropertyChanged(nameof(ttVARPercetage));
            }
        }

        public static string ttCorporateAction
        {
            get { return _ttCorporateAction; }
            set
            {
                _ttCorporateAction = value;
                NotifyStaticPropertyChanged(nameof(ttCorporateAction));
            }
        }

        public static string CorporateActionshortCutKey
        {
            get { return _CorporateActionshortCutKey; }
            set
            {
                _CorporateActionshortCutKey = value;
                NotifyStaticPropertyChanged(nameof(CorporateActionshortCutKey));
            }
        }

        /// <summary>
        /// This is the last of the static text members. Any property added after it needs the same
        /// store-then-NotifyStaticPropertyChanged body to reach bindings.
        /// </summary>
        public static string ttTE
        {
            get { return _ttTE; }
            set { _ttTE = value; NotifyStaticPropertyChanged(nameof(ttTE)); }
        }



        /// <summary>
        /// The command is created on the first read of this getter and cached in its backing field.
        /// Every later read, including repeated binding evaluations, returns the same RelayCommand
        /// object, and executing it calls OtherTerminalPositionVisib.
        /// </summary>
        public RelayCommand OtherTerminalPositionCommand
        {
            get
            {
                if (_OtherTerminalPositionCommand == null)
                    _OtherTerminalPositionCommand = new RelayCommand(OtherTerminalPositionVisib);
                return _OtherTerminalPositionCommand;
            }
        }

        /// <summary>
        /// This uses the same lazy pattern. The null check means a command is built only once
        /// unless the backing field is cleared elsewhere.
        /// </summary>
        public RelayCommand ParentInstructionCommand
        {
            get
            {
                if (_ParentInstructionCommand == null)
                    _ParentInstructionCommand = new RelayCommand(ParentInstructionVisib);
                return _ParentInstructionCommand;
            }
        }

        public RelayCommand ViewTransactionCommand
        {
            get
            {
                if (_ViewTransactionCommand == null)
                    _ViewTransactionCommand = new RelayCommand(ViewTransactionVisib);
                return _ViewTransactionCommand;
            }
        }
        public RelayCommand SplitInstructionCommand
        {
            get
            {
                if (_SplitInstructionCommand == null)
                    _SplitInstructionCommand = new RelayCommand(SplitInstructionVisib);
                return _SplitInstructionCommand;
            }
        }

        /// <summary>
        /// Caching the command matters because WPF may read the getter many times. Without the null
        /// check, each read would return a new RelayCommand, and anything tracking the old one
        /// would be detached.
        /// </summary>
        public RelayCommand ParentSplitInstrcutionCommand
        {
            get
            {
                if (_ParentSplitInstrcutionCommand == null)
                    _ParentSplitInstrcutionCommand = new RelayCommand(_ParentSplitInstrcutionsvisib);
                return _ParentSplitInstrcutionCommand;
            }
        }

        public RelayCommand InstructionReportCommand
        {
            get
            {
                if (_InstructionReportCommand == null)
                    _InstructionReportCommand = new RelayCommand(InstructionReportvisib);
                return _InstructionReportCommand;
            }
        }

        public RelayCommand INSTFileSettingsCommand
        {
            get
            {
                if (_INSTFileSettingsCommand == null)
                    _INSTFileSettingsCommand = new RelayCommand(INSTFileSettingsvisib);
                return _INSTFileSettingsCommand;
            }
        }

        /// <summary>
        /// Opens the instruction file settings window, or brings forward the existing one, for four
        /// roles only: Administrator, the ChiefDealer constant, SuperAdministrator and SuperAdmin.
        /// Any other role returns without a message or any visible effect.
        /// </summary>
        public void MenuInstFileSettings()
        {
            // Only NewRole is compared here. The comparison is exact and case-sensitive against
            // UserType names turned into strings, so a role stored with different casing does not
            // pass.
            if (STATIC.GETInstance.NewRole == UserType.Administrator.ToString() || STATIC.GETInstance.NewRole == ConstantMessages.ChiefDealer || STATIC.GETInstance.NewRole == UserType.SuperAdministrator.ToString() || STATIC.GETInstance.NewRole == UserType.SuperAdmin.ToString())
            {
                // FirstOrDefault means only the first open window of this type is reused. If none
                // is open, the result is null and a new window is created in the else branch.
                InstFileSettings InstFileSettings = Application.Current.Windows.OfType<InstFileSettings>().FirstOrDefault();
                if (InstFileSettings != null)
                {
                    // The owner is set again on the reuse path so the window stays tied to the
                    // main window. A window with the main window as owner closes and minimizes
                    // along with it.
                    InstFileSettings.Owner = Application.Current.MainWindow;
                    InstFileSettings.Show();
                    InstFileSettings.Focus();

                }

                else
                {
                    // On the new-window path only, GetWindowsLocation is applied before the window
                    // appears, so placement happens just once and does not move an already open
                    // window.
                    InstFileSettings = new InstFileSettings();
                    InstFileSettings.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(InstFileSettings);
                    InstFileSettings.Activate();
                    InstFileSettings.Show();

                }
                // This runs on both branches, so the variable is never null here. The entry under
                // the window's Name is removed and the window is added again, and this happens
                // whether the window was reused or new.
                CommonFunctions.RemoveFromWindowsDict(InstFileSettings?.Name);
                CommonFunctions.AddInWindowsDict(InstFileSettings);
            }

        }

        /// <summary>
        /// Opens the instruction report window, or reuses the open one, only for self-registered
        /// users. When IsSelfRegistered is false nothing happens and no message is shown.
        /// </summary>
        public void InstructionReport()
        {

            if (STATIC.GETInstance.IsSelfRegistered)
            {
                // As in the other openers, only an already open InstructionReportView is reused.
                // There is never more than one window of this type created from here while one is
                // open.
                InstructionReportView InstructionReportViewWindow = Application.Current.Windows.OfType<InstructionReportView>().FirstOrDefault();
                if (InstructionReportViewWindow != null)
                {
                    InstructionReportViewWindow.Owner = Application.Current.MainWindow;
                    InstructionReportViewWindow.Show();
                    InstructionReportViewWindow.Focus();
                    // The refresh runs only when an existing window is reused, through the shared
                    // InstructionReportViewModel instance. This makes a window that stayed open
                    // show current data instead of what it loaded earlier.
                    InstructionReportViewModel.GetInstance.RefreshCommand.Execute(null);
                }

                else
                {
                    InstructionReportViewWindow = new InstructionReportView();
                    InstructionReportViewWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(InstructionReportViewWindow);
                    InstructionReportViewWindow.Activate();
                    InstructionReportViewWindow.Show();
                }
                // This is reached on both paths after Show, so keyboard focus lands on the report
                // grid whether the window was new or reused.
                InstructionReportViewWindow.instdatagrid.Focus();
                // The window dictionary entry is replaced after focusing. The same remove-then-add
                // pair appears in the other registered openers.
                CommonFunctions.RemoveFromWindowsDict(InstructionReportViewWindow?.Name);
                CommonFunctions.AddInWindowsDict(InstructionReportViewWindow);
            }
        }

        /// <summary>
        /// This uses the lazy command pattern again. The command forwards to AllocationReportvisib.
        /// </summary>
        public RelayCommand AllocationReportCommand
        {
            get
            {
                if (_AllocationReportCommand == null)
                    _AllocationReportCommand = new RelayCommand(AllocationReportvisib);
                return _AllocationReportCommand;
            }
        }

        /// <summary>
        /// This command forwards to InstAccessRightsVisible. It keeps the same create-once, then
        /// return-cached behaviour.
        /// </summary>
        public RelayCommand InstAccessRightsCommand
        {
            get
            {
                if (_InstAccessRightsCommand == null)
                    _InstAccessRightsCommand = new RelayCommand(InstAccessRightsVisible);
                return _InstAccessRightsCommand;
            }
        }

        public RelayCommand BrokerEmpanelmentCommand
        {
            get
            {
                if (_BrokerEmpanelmentCommand == null)
                    _BrokerEmpanelmentCommand = new RelayCommand(BrokerEmpanelmentvisib);
                return _BrokerEmpanelmentCommand;
            }
        }

        /// <summary>
        /// Opens the allocation report for self-registered users and follows the same pattern as
        /// InstructionReport. Unregistered users get no window and no message.
        /// </summary>
        public void AllocationReport()
        {
            if (STATIC.GETInstance.IsSelfRegistered)
            {
                AllocationReport AllocationReportWindow = Application.Current.Windows.OfType<AllocationReport>().FirstOrDefault();
                if (AllocationReportWindow != null)
                {
                    AllocationReportWindow.Owner = Application.Current.MainWindow;
                    AllocationReportWindow.Show();
                    AllocationReportWindow.Focus();
                    // As with the instruction report, only the reuse path triggers RefreshCommand,
                    // here on the shared AllocationReportVM instance, passing null as the command
                    // parameter.
                    AllocationReportVM.GetInstance.RefreshCommand.Execute(null);
                }

                else
                {
                    AllocationReportWindow = new AllocationReport();
                    AllocationReportWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(AllocationReportWindow);
                    AllocationReportWindow.Activate();
                    AllocationReportWindow.Show();
                }
                // No grid focus step appears here, unlike InstructionReport. Focus stays wherever
                // Show and Focus left it.
                CommonFunctions.RemoveFromWindowsDict(AllocationReportWindow?.Name);
                CommonFunctions.AddInWindowsDict(AllocationReportWindow);
            }
        }

        /// <summary>
        /// Any exception while finding or showing the access rights window is logged with -1 and
        /// the method's name. It is not rethrown, so the menu action never fails visibly.
        /// </summary>
        public void InstAccessRights()
        {
            try
            {
                // This opener has no registration, login or role check, so any user who can reach
                // the menu action opens this window.
                InstitutionAccessRights InstitutionAccessRightsWindow = Application.Current.Windows.OfType<InstitutionAccessRights>().FirstOrDefault();
                if (InstitutionAccessRightsWindow != null)
                {
                    // A minimized window is restored to Normal first. Without this, Focus,
                    // Activate and Show would act on a window the user cannot see.
                    if (InstitutionAccessRightsWindow.WindowState == WindowState.Minimized)
                        InstitutionAccessRightsWindow.WindowState = WindowState.Normal;

                    InstitutionAccessRightsWindow.Focus();
                    // Unlike the other openers, neither branch here calls GetWindowsLocation or
                    // the window dictionary helpers. This window's placement and registration are
                    // left to itself.
                    InstitutionAccessRightsWindow.Owner = Application.Current.MainWindow;
                    InstitutionAccessRightsWindow.Activate();
                    InstitutionAccessRightsWindow.Show();
                }

                else
                {
                    // In the new-window branch, Activate is called before the owner is set and
                    // before Show. The order differs from the reuse branch above.
                    InstitutionAccessRightsWindow = new InstitutionAccessRights();
                    InstitutionAccessRightsWindow.Activate();
                    InstitutionAccessRightsWindow.Owner = Application.Current.MainWindow;
                    InstitutionAccessRightsWindow.Show();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, nameof(InstAccessRights));

            }
        }

        /// <summary>
        /// Opens broker empanelment with no registration, login or role check. It follows the
        /// reuse-or-create pattern and registers the window afterwards.
        /// </summary>
        public void BrokerEmpanelment()
        {
            BrokerEmpanelmentView BrokerEmpanelmentWindow = Application.Current.Windows.OfType<BrokerEmpanelmentView>().FirstOrDefault();
            if (BrokerEmpanelmentWindow != null)
            {
                BrokerEmpanelmentWindow.Owner = Application.Current.MainWindow;
                BrokerEmpanelmentWindow.Show();
                BrokerEmpanelmentWindow.Focus();
            }

            else
            {
                BrokerEmpanelmentWindow = new BrokerEmpanelmentView();
                BrokerEmpanelmentWindow.Owner = Application.Current.MainWindow;
                CommonFunctions.GetWindowsLocation(BrokerEmpanelmentWindow);
                BrokerEmpanelmentWindow.Activate();
                BrokerEmpanelmentWindow.Show();
            }
            // This is reached from both branches, so the window is non-null. Its dictionary entry
            // is refreshed every time the menu action runs.
            CommonFunctions.RemoveFromWindowsDict(BrokerEmpanelmentWindow?.Name);
            CommonFunctions.AddInWindowsDict(BrokerEmpanelmentWindow);
        }

        /// <summary>
        /// The command forwards to InstTradeVisibility, with the same lazy creation and caching as
        /// the other commands.
        /// </summary>
        public RelayCommand InstructionTradeCommand
        {
            get
            {
                if (_InstructionTradeCommand == null)
                    _InstructionTradeCommand = new RelayCommand(InstTradeVisibility);
                return _InstructionTradeCommand;
            }
        }

        /// <summary>
        /// For a self-registered, logged-in user, this sets a flag on the shared
        /// UtilityTradeDetails instance when block limits are confirmed. It does not open a window
        /// directly. An unregistered user instead gets a Yes/No subscribe prompt.
        /// </summary>
        public void InstructionTrade()
        {
            if (STATIC.GETInstance.IsSelfRegistered)
            {
                // When the user is registered but not logged in, the method returns without a
                // message, because there is no else branch at this level.
                if (STATIC.GETInstance.IsLoggedIN)
                {
                    // Role is null-tolerant here: a null Role makes ToLower yield null, the
                    // comparison is false, and evaluation moves on. The first test is
                    // case-insensitive, while the InstDealer and InstAdmin tests are exact, and
                    // one test reads NewRole instead of Role.
                    if (STATIC.GETInstance.Role?.ToLower() == "administrator" || STATIC.GETInstance.NewRole == UserType.Administrator.ToString() || STATIC.GETInstance.Role == UserType.InstDealer.ToString() || STATIC.GETInstance.Role == UserType.InstAdmin.ToString())
                    {
                        // Both arms of this role test lead to the same assignment. The role
                        // therefore does not change the outcome today, and a change meant for one
                        // role group must go in the matching arm.
                        if (STATIC.GETInstance.IsLoggedIN)
                        {
                            // The flag is set only when MemoryManager.IsConfirmBlockLimitsMW is
                            // true. Otherwise nothing happens and no feedback is given.
                            if (MemoryManager.IsConfirmBlockLimitsMW)
                            {
                                // Only true is ever assigned here. Nothing in this method clears
                                // the flag, so any reset must happen where the flag is consumed.
                                UtilityTradeDetails.GetInstance.LoadManual_SaudasWindow = true;
                            }
                        }
                    }
                    else
                    {
                        // This is the non-admin path. It repeats the login and block-limit checks
                        // and gives the same result as the admin path.
                        if (STATIC.GETInstance.IsLoggedIN)
                        {
                            if (MemoryManager.IsConfirmBlockLimitsMW)
                            {
                                UtilityTradeDetails.GetInstance.LoadManual_SaudasWindow = true;
                            }
                        }
                    }
                }
            }
            else
            {
                // The prompt blocks until the user answers. Its text and caption come from
                // ConstantMessages, and only a Yes answer leads further.
                MessageBoxResult result = MessageBox.Show(ConstantMessages.PleaseRegForDemo, CommonFrontEnd.Common.ConstantMessages.BtnSubscribe, MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    // Yes starts admin registration with a null argument. No, or closing the box,
                    // leaves the method without further action.
                    AdminRegistrationclick(null);
                }
            }
        }
    }
}
